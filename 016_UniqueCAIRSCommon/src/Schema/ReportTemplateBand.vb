' Defines the band table of a report. Each row is one grid level, tied to its report template by
' ReportTemplateGUID and optionally to a parent band by ParentBandGUID. Columns are built on the
' first DBFields access and then cached. Unlike the other schema classes here, Fn reads each name
' from the cached DBField's PermName, so any name lookup also builds the collection.
' CreateForeignKeyConstraints uses ReportTemplate.RelateToGUID to make each band depend on its
' template, with cascading rules. RelateToGUID here lets other tables point at a band.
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
Namespace Schema
	''' <summary>
	''' The bands within a report.  Each level of a grid has a separate report band record.  Most reports only have a single band.
	''' </summary>
	''' <remarks></remarks>
	Partial Public Class ReportTemplateBand
		Implements IClsDatabaseSchema
		Implements Unique.Utilities.IClsDataDefinition

		''' <summary>
		''' GUID is 0, and the rest run from 1001 for ReportTemplateGUID to 1010 for
		''' InitialLoadModel. The member names are the keys DBFieldItem looks up.
		''' </summary>
		Public Enum Fields
			GUID
			ReportTemplateGUID = 1001
			BandIndex
			BandCaption
			ParentBandGUID
			ActionKey
			Table_Name
			Search_Text
			Sort_Order
			Search_By_Child_Band
			InitialLoadModel
		End Enum

		Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim result As New DBSchema.MetaSchemaProperties()
			result.ActionClass.Add("Users")
			Return result
		End Function

		Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			With m_DbFields
				.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
				.Add(New DBField(TableName, Fields.ReportTemplateGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Null, , , , "A reference to the report that this band is in."))
				' BandIndex is a Byte, so positions range from 0 to 255.
				.Add(New DBField(TableName, Fields.BandIndex.ToString, True, GetType(Byte), 0, DbFieldDefault.Null, , , , "The position of the band relative to other bands in this report."))
				.Add(New DBField(TableName, Fields.BandCaption.ToString, False, GetType(String), 200, DbFieldDefault.Null, , , , "The caption of the band."))
				' Unlike ReportTemplateGUID, this column gets no foreign key in
				' CreateForeignKeyConstraints. It appears only in the composite unique constraint.
				.Add(New DBField(TableName, Fields.ParentBandGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Null, , , , "If this band is a child under another band, then this is the GUID of that report band."))
				.Add(New DBField(TableName, Fields.ActionKey.ToString, True, GetType(String), 100, DbFieldDefault.Null, , , , "The action that loads the data for this band."))
				.Add(New DBField(TableName, Fields.Table_Name.ToString, True, GetType(String), 256, DbFieldDefault.Null, , , , "The name of the table or view that this data comes from."))
				.Add(New DBField(TableName, Fields.Search_Text.ToString, False, GetType(String), 0, DbFieldDefault.Null, , , , "The text to search."))
				.Add(New DBField(TableName, Fields.Sort_Order.ToString, False, GetType(String), 0, DbFieldDefault.Null, , , , "The order in which the report data is sorted."))
				.Add(New DBField(TableName, Fields.Search_By_Child_Band.ToString, True, GetType(Boolean), 0, DbFieldDefault.Null, , , , "Determines whether the search from this band's child band should also be applied to this band."))
				.Add(New DBField(TableName, Fields.InitialLoadModel.ToString, False, GetType(SqlTypes.SqlBinary), 0, DbFieldDefault.Null, , , , "None"))
			End With
			Return m_DbFields
		End Function
		Private m_DbFields As DBFieldCollection
		Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
			' Within one template, no two bands can share the same parent, index and caption. For
			' example, two bands under the same parent at index 1 can coexist only if their
			' captions differ.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.ReportTemplateGUID), Fn(Fields.ParentBandGUID), Fn(Fields.BandIndex), Fn(Fields.BandCaption)})
		End Sub

		Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Both rules cascade, so deleting a template or changing its GUID carries through to
			' its bands.
			ReportTemplate.RelateToGUID(dsNew, TableName, Fn(Fields.ReportTemplateGUID), Rule.Cascade, Rule.Cascade)
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' The non-unique index on ReportTemplateGUID allows many bands to share one template.
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ReportTemplateGUID)})
		End Sub

		Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				' Reads PermName from the DBField instead of the enum name. So this goes through
				' the lazy collection, and the result is whatever name GetFields gave that field.
				Dim fname As String = DBFieldItem(WhichField).PermName
				If IncludeTableInName = True Then
					Return TableName & "." & fname
				Else
					Return fname
				End If
			End Get
		End Property
		''' <summary>
		''' Returns the qualified name from Fn, then appends Operator and Value as given, with no
		''' spacing or quoting.
		''' </summary>
		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Fn(WhichField, True) & [Operator] & Value
		End Function
		Public ReadOnly Property Description() As String
			Get
				Return "The bands within a report.  Each level of a grid has a separate report band record.  Most reports only have a single band."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property
		''' <summary>
		''' Lets another table make one of its columns a child of a band's GUID. The caller chooses
		''' the delete and update rules.
		''' </summary>
		Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
			Dim tbl As New Schema.ReportTemplateBand()
			ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tbl.TableName, p_FieldToRelate, tbl.Fn(Schema.ReportTemplateBand.Fields.GUID), DeleteRule, "", UpdateRule)
		End Sub
	End Class
End Namespace
