' Describes the table of fields inside a report band. Each row names a database field and gives
' its position in the band, an optional caption and a visibility flag. GetFields builds the column
' list from scratch, and DBFields caches it in m_DbFields on first use. Fn resolves column names
' through each DBField's PermName. The constraint method allows one row per field name per band,
' the foreign key ties each row to its band, and the indexes serve lookups by band and ordering by
' Position.
Option Explicit On
Option Infer On
Imports System.Data
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique

Namespace Schema
Partial Public Class ReportTemplateBandField
	Implements IClsDatabaseSchema, IClsDataDefinition

#Region " Auto Generated Code - SUBJECT TO CHANGE"

	Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

		Dim MyProps As New Meta.DBSchema.MetaSchemaProperties

		' Adds "Users" to the ActionClass list of the meta properties that GetMetaProperties
		' returns.
		MyProps.ActionClass.Add("Users")

		Return MyProps

	End Function

	Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property

	Private Function GetFields() As DBFieldCollection

		' Unlike the billing template, this collection does not start from a base class, so all
		' six columns are defined here.
		m_DbFields = New DBFieldCollection

		' Only the GUID column gets the NewGUID default; the other columns here have no default
		' set.
		m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGUID))
		m_DbFields.Add(New DBField(TableName, Fields.ReportTemplateBandGUID.ToString, True, GetType(Guid), 0, , , , , "A reference to the report band that this field is found in."))
		m_DbFields.Add(New DBField(TableName, Fields.Field_Name.ToString, True, GetType(String), 256, , , , , "The name of the field in the database."))
		m_DbFields.Add(New DBField(TableName, Fields.Position.ToString, True, GetType(Int16), 0, , , , , "The position of the field within the report band."))
		m_DbFields.Add(New DBField(TableName, Fields.Caption.ToString, False, GetType(String), 256, , , , , "The caption of the field in the report.  This value is set only if the user renames the field for this specific report."))
		m_DbFields.Add(New DBField(TableName, Fields.Visible.ToString, True, GetType(Boolean), 0, , , , , "Determines whether or not the field is visible in the report."))

		Return m_DbFields


	End Function

	Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			If m_DbFields Is Nothing Then m_DbFields = GetFields()
			Return (m_DbFields)
		End Get
	End Property

	Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

		'********************************************************************************
		' FIELDS TO BE SET BY USER
		'********************************************************************************

		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
		' The composite constraint stops the same Field_Name from appearing twice in one band,
		' though the same name may appear in different bands.
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.ReportTemplateBandGUID), Fn(Fields.Field_Name)})


	End Sub
	Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

		' Both rules are Cascade, so deleting or rekeying a band is carried over to its field
		' rows.
		ReportTemplateBand.RelateToGUID(dsNew, TableName, Fn(Fields.ReportTemplateBandGUID), Rule.Cascade, Rule.Cascade)


	End Sub
	Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

		'********************************************************************************
		' FIELDS TO BE SET BY USER
		'********************************************************************************

		ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ReportTemplateBandGUID)})
		' Position is not unique, so two fields in a band may share a position. This index and the
		' band-only index above both start with ReportTemplateBandGUID.
		ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ReportTemplateBandGUID), Fn(Fields.Position)})


	End Sub
	Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
		Get
			Return (DBFields.Item(WhichField.ToString))
		End Get
	End Property
	Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			' Uses the DBField's PermName rather than the enum name, so Fields members must match
			' the names added in GetFields or the lookup fails.
			Dim f As String = DBFieldItem(WhichField).PermName
			If IncludeTableInName = True Then f = TableName & "." & f
			Return (f)
		End Get
	End Property

	''' <summary>
	''' Joins the qualified column name, Operator and Value with no spacing or quoting added.
	''' </summary>
	Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

		Return (Fn(WhichField, True) & [Operator] & Value)


	End Function


	Public ReadOnly Property Description() As String
		Get
			Description = "Enter table description"
		End Get
	End Property

	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return (True)
		End Get
	End Property
#End Region


    Public Enum Fields
        GUID
        ReportTemplateBandGUID
        Field_Name
        Position
        Caption
        Visible
    End Enum
End Class
End Namespace
