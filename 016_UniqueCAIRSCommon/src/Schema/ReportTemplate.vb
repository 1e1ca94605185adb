' Extends the base report template table with more columns: the primary action, menu and view a
' report was created from, its report type, and file name and directory columns. GetFields starts
' from the base class's collection and appends these columns. The DataFields and TableOrViewName
' overrides send base-class lookups to this cached collection and to TableName. Fn names base
' columns and FnAdditional names the added ones, both from enum names. Band rows and other tables
' link to a template through the shared RelateToGUID and GUIDRelationship helpers.
Option Strict On
Option Explicit On
Imports System.Data.SqlClient
Imports System.Data
Imports Unique.CUtil
Imports Unique.CoreBase
Imports Unique.Utilities.CAIRSUtil
Imports Unique.Utilities
Imports Unique.CAIRS.APIBase
Imports Unique.Meta
Imports Unique.DTO.Table

Namespace Schema
	''' <summary>
	''' Information about the report such as it's name and description.
	''' </summary>
	''' <remarks></remarks>
	Partial Public Class ReportTemplate : Inherits BaseReportTemplate
		Implements IClsDatabaseSchema
		Implements IClsChangedSchema

		''' <summary>
		''' Starts at 1001, so PrimaryActionKey through Report_Type are 1001 to 1004. As with the
		''' base Fields enum, the member names are the column names.
		''' </summary>
		Public Enum AdditionalFields
			PrimaryActionKey = 1001
			MenuKey
			ViewKey
			Report_Type
		End Enum

		''' <summary>
		''' Lists four column names as schema change entries for this table, each paired with the
		''' same date.
		''' </summary>
		Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
			Dim changes As New List(Of Utility.ChangeSchemaItem)
			changes.Add(New Utility.ChangeSchemaItem("DisplayKey", #12/30/2009#))
			changes.Add(New Utility.ChangeSchemaItem("Visible_Fields", #12/30/2009#))
			changes.Add(New Utility.ChangeSchemaItem("Search_Text", #12/30/2009#))
			changes.Add(New Utility.ChangeSchemaItem("Sort_Order", #12/30/2009#))
			Return changes
		End Function
		Public ReadOnly Property TableName() As String
			Get
				Return TblName
			End Get
		End Property

		Public NotOverridable Overrides ReadOnly Property TableOrViewName() As String
			Get
				Return TableName
			End Get
		End Property

		''' <summary>
		''' The base collection comes first, so the added columns follow the base ones. The last two
		''' use the base Fields enum, a False flag and size 255, unlike the four AdditionalFields
		''' columns.
		''' </summary>
		Protected NotOverridable Overrides Function GetFields() As DBFieldCollection
			m_DbFields = MyBase.GetFields
			With m_DbFields
				.Add(New DBField(TableName, AdditionalFields.PrimaryActionKey.ToString, True, GetType(String), 100, DbFieldDefault.Null, , , , "The primary action that provides the data for this report."))
				.Add(New DBField(TableName, AdditionalFields.MenuKey.ToString, True, GetType(String), 100, DbFieldDefault.Null, , , , "The key relating to the menu where this report was created."))
				.Add(New DBField(TableName, AdditionalFields.ViewKey.ToString, True, GetType(String), 100, DbFieldDefault.Null, , , , "The name of the view in the menu where this report was created."))
				.Add(New DBField(TableName, AdditionalFields.Report_Type.ToString, True, GetType(Byte), 0, DbFieldDefault.Zero, , , , "The type of report.  Detail or Total."))
				.Add(New DBField(TableName, Fields.Report_File_Name.ToString, False, GetType(String), 255))
				.Add(New DBField(TableName, Fields.Report_Directory.ToString, False, GetType(String), 255))

			End With
			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields() As DBFieldCollection
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' This sealed override gives the base class the same lazily built collection, so base and
		''' derived code see one set of columns.
		''' </summary>
		Public NotOverridable Overrides ReadOnly Property DataFields() As DBFieldCollection
			Get
				Return DBFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(DTO.Table.BaseReportTemplate.Fields.GUID)})
			' A report name must be unique only within its menu and primary action pair. The same
			' name is allowed under another menu or action.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {FnAdditional(AdditionalFields.MenuKey), FnAdditional(AdditionalFields.PrimaryActionKey), Fn(DTO.Table.BaseReportTemplate.Fields.Report_Name)})
		End Sub

		Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

		End Sub
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

		End Sub

		''' <summary>
		''' Two default properties share one name. An AdditionalFields argument returns that DBField
		''' from the collection, while a Fields argument plus a flag returns only a column name
		''' string.
		''' </summary>
		Default ReadOnly Property AdditionalDBFieldItem(ByVal WhichField As AdditionalFields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' The column name of a Fields member, with the table name and a dot in front when
		''' IncludeTableInName is set. The report template displays list and sort by it.
		''' </summary>
		Default ReadOnly Property AdditionalDBFieldItem(ByVal WhichField As Fields, ByVal IncludeTableInName As Boolean) As String
			Get
				If IncludeTableInName Then Return TableName & "." & WhichField.ToString
				Return WhichField.ToString
			End Get
		End Property
		Public ReadOnly Property FnAdditional(ByVal WhichField As AdditionalFields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim fname As String = WhichField.ToString
				If IncludeTableInName = True Then
					Return TableName & "." & fname
				Else
					Return fname
				End If
			End Get
		End Property
		''' <summary>
		''' Returns the FnAdditional name with the table prefix, then appends Operator and Value as
		''' given. For example, SQLJoinAdditional(AdditionalFields.MenuKey, "=", "'x'") gives
		''' TableName followed by ".MenuKey='x'".
		''' </summary>
		Public Function SQLJoinAdditional(ByVal WhichField As AdditionalFields, ByVal [Operator] As String, ByVal Value As String) As String
			Return FnAdditional(WhichField, True) & [Operator] & Value
		End Function
		Public ReadOnly Property Description() As String
			Get
				Return "Enter table description"
			End Get
		End Property

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property
		''' <summary>
		''' ReportTemplateBand calls this with its ReportTemplateGUID column and cascading rules,
		''' which makes each band a child of a template's GUID.
		''' </summary>
		Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
			Dim tbl As New Schema.ReportTemplate
			ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tbl.TableName, p_FieldToRelate, tbl.Fn(DTO.Table.BaseReportTemplate.Fields.GUID), DeleteRule, "", UpdateRule)
		End Sub
		''' <summary>
		''' Pairs the GUID key with Report_Name as the related column list.
		''' </summary>
		Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
			Dim tbl As New Schema.ReportTemplate
			Return New DBField.SchemaRelationship(tbl, Schema.ReportTemplate.Fields.GUID.ToString, New String() {Schema.ReportTemplate.Fields.Report_Name.ToString})
		End Function

	End Class
End Namespace
