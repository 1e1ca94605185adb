' Describes the system table that records each imported metadata file: its GUID, file name, import
' time and an optional import log. Besides the usual column list, constraint and table name
' members, it offers shared helpers. Other tables' schema code calls these to build a foreign key
' to this table's GUID, and one helper describes that GUID as a relationship paired with
' File_Name. SystemMetadataFileHistoryAssoc uses RelateToMetaImportFileGUID for its link.
Imports Unique.Utilities

Namespace Schema
	Partial Public Class SystemMetadataImportFile
		Implements IClsDatabaseSchema, IClsDataDefinition

		Private m_DbFields As DBFieldCollection

		Public Enum Fields
			GUID
			File_Name
			Import_Date_and_Time
			Import_Log
		End Enum

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim props As New Meta.DBSchema.MetaSchemaProperties()

			props.IsSystemTable = True
			props.ActionClass.Add("SystemMetadataMain")
			Return props
		End Function

		Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return SystemMetadataImportFile.TblName
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection()
			' New rows get a fresh Guid by default, and CreateTableConstraints makes the column
			' unique.
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(guid), , DbFieldDefault.NewGuid))
			m_DbFields.Add(New DBField(TableName, Fields.File_Name.ToString, True, GetType(String), , , , , ,
									   "Imported Metadata filename."))
			m_DbFields.Add(New DBField(TableName, Fields.Import_Date_and_Time.ToString, True, GetType(DateTime), , , , , ,
									   "Date that this Metadata file was imported."))

			' Import_Log passes False in the third argument where every other column here passes
			' True.
			m_DbFields.Add(New DBField(TableName, Fields.Import_Log.ToString, False, GetType(String), , , , , ,
									   "Date that this Metadata file was imported."))
			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property

		Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
			Get
				Dim Result As String = WhichField.ToString
				If IncludeTableInName Then Result = TableName & "." & Result
				Return Result
			End Get
		End Property

		Public ReadOnly Property Description As String
			Get
				Return "Keeps track of imported Metadata files."
			End Get
		End Property

		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property

		''' <summary>
		''' Use this method to clearly show the relationship between two tables based on the import file's GUID.
		''' </summary>
		''' <param name="p_dsNew">The dataset to create the relationship on.</param>
		''' <param name="p_TableToRelate">The table name to relate to this table.  This is the dependent table.</param>
		''' <param name="p_ImportFileNameGUIDFieldToRelate">The field in table to relate.</param>
		''' <param name="DeleteRule">What to do on delete of the file.</param>
		''' <param name="UpdateRule">If the underlying Guid value changes.  Normally unused.</param>
		Friend Shared Sub RelateToMetaImportFileGUID(ByVal p_dsNew As DataSet,
													  ByVal p_TableToRelate As String,
													  ByVal p_ImportFileNameGUIDFieldToRelate As String,
													  ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
			' TableName and Fn are instance members, so a throwaway instance is created only to
			' read them.
			Dim Relationship As New SystemMetadataImportFile()
			' The dependent table and column come first, then this table and its GUID column, so
			' the key runs from p_TableToRelate into this table.
			ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, Relationship.TableName, p_ImportFileNameGUIDFieldToRelate,
									Relationship.Fn(SystemMetadataImportFile.Fields.GUID), DeleteRule, String.Empty, UpdateRule)
		End Sub

		''' <summary>
		''' Builds a SchemaRelationship to this table that names GUID as the related column and
		''' File_Name as the second column, for fields that store an import file's GUID.
		''' </summary>
		Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
			Dim RelTable As New SystemMetadataImportFile()
			Return New DBField.SchemaRelationship(RelTable, SystemMetadataImportFile.Fields.GUID.ToString,
												  SystemMetadataImportFile.Fields.File_Name.ToString)
		End Function

		''' <summary>
		''' Does the same as RelateToMetaImportFileGUID: both create a foreign key from the given
		''' column to this table's GUID with the given rules.
		''' </summary>
		Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet,
									ByVal p_TableToRelate As String,
									ByVal p_GUIDFieldToRelate As String,
										ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
			Dim OwnerTable As New SystemMetadataImportFile()
			ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, OwnerTable.TableName, p_GUIDFieldToRelate, OwnerTable.Fn(Fields.GUID), DeleteRule, String.Empty, UpdateRule)
		End Sub
	End Class
End Namespace
