' Defines the schema of a join table that pairs SystemBulkEdit rows with SystemDataChange rows, so
' that one bulk edit can be traced to the individual data changes it produced. The field list is
' built on first access to DBFields and then cached in m_DbFields. The constraint methods only
' work once dsNew already holds this table and both parent tables. Every column name comes from
' Fn, which returns the Fields member name, so renaming an enum member renames the column.
Imports Unique.Utilities
Imports Unique.Cairs.API
Imports Unique.CUtil
Imports Unique.CUtil.Math
Imports Unique.Meta.DBSchema
Imports Unique.Meta.CutilCompare
Imports Newtonsoft.Json.Linq
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CUtil.APIHelper

Namespace Schema

	Partial Public Class BulkEditDataChangeAssoc
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition


#Region "Metadata Properties"
		''' <summary>
		''' Marks the table as a system table and ties it to the SystemMetadataMain action class; a
		''' new MetaSchemaProperties object is returned on each call.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim oRet As New MetaSchemaProperties
			oRet.IsSystemTable = True
			oRet.ActionClass.Add("SystemMetadataMain")
			Return oRet
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property


#End Region

#Region "Field Properties"
		''' <summary>
		''' Both columns are required Guids with no description-driven dropdown; together they form
		''' the whole row, as there is no separate GUID key column.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			'--Standard Fields--
			m_DbFields.Add(New DBField(TableName, Fields.SystemBulkEditGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "Relates to SystemBulkEdit"))
			m_DbFields.Add(New DBField(TableName, Fields.SystemDataChangeGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "Relates to SystemDataChange."))
			Return m_DbFields
		End Function
		''' <summary>
		''' Lazy cache: GetFields runs once, and later calls return the same collection instance.
		''' </summary>
		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property
#End Region

#Region "Foreign Key Relationships, Unique Constraints, and Indexes"
		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' The uniqueness covers the pair, not each column, so one bulk edit may link many
			' changes and one change many bulk edits, but a pair such as (A, X) may appear once
			' only; a second (A, X) row violates it.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SystemBulkEditGUID), Fn(Fields.SystemDataChangeGUID)})
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Rule.None on both delete and update means the DataSet takes no action on these link
			' rows when a parent row is deleted or its GUID changes.
			SystemBulkEdit.RelateToGUID(dsNew, TableName, Fn(Fields.SystemBulkEditGUID), Rule.None, Rule.None)
			SystemDataChange.RelateToGUID(dsNew, TableName, Fn(Fields.SystemDataChangeGUID), Rule.None, Rule.None)
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

#End Region

#Region "Column Helper Properties"
		''' <summary>
		''' Default property, so schema(Fields.SystemDataChangeGUID) returns that column's DBField
		''' from the cached collection.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' Example: Fn(Fields.SystemBulkEditGUID) gives "SystemBulkEditGUID", and
		''' Fn(Fields.SystemBulkEditGUID, True) gives TableName &amp; ".SystemBulkEditGUID".
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim fldnm As String = WhichField.ToString
				If IncludeTableInName Then
					Return TableName & "." & fldnm
				End If
				Return fldnm
			End Get
		End Property

		Public ReadOnly Property Description As String
			Get
				Return "Association table for SystemBulkEdit and SystemDataChange."
			End Get
		End Property

		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property
#End Region

		''' <summary>
		''' Members are used only through ToString, so their names, not their numeric values, must
		''' match the column names.
		''' </summary>
		Public Enum Fields
		    SystemBulkEditGUID
		    SystemDataChangeGUID
		End Enum
	End Class
End Namespace
