' Describes a system table that stores, for each metadata category and key, the date and time a
' related process last ran against it. CreateTableConstraints makes both the GUID and the category
' and key pair unique, so a lookup by category and key finds at most one row. The column list is
' built on first read of DBFields; no foreign keys or indexes are added.
Imports Unique.Utilities

Namespace Schema
	Partial Public Class SystemMetadataLastRunDate
		Implements IClsDatabaseSchema, IClsDataDefinition

		Private m_DbFields As DBFieldCollection

		Public Enum Fields
			GUID
			MetadataCategory
			MetadataKey
			Last_Run_Date_and_Time
		End Enum

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim props As New Meta.DBSchema.MetaSchemaProperties()

			props.IsSystemTable = True
			props.ActionClass.Add("SystemMetadataMain")
			Return props
		End Function

		Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return SystemMetadataLastRunDate.TblName
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection()
			' Each row still gets its own Guid by default, separate from the category and key pair
			' that identifies it for lookups.
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(guid), , DbFieldDefault.NewGuid))
			' Typed as Byte, so a category is a number from 0 to 255.
			m_DbFields.Add(New DBField(TableName, Fields.MetadataCategory.ToString, True, GetType(Byte), , , , , ,
									   "The category that this record provides metadata for. Also part of the lookup."))
			' Keys are limited to 150 characters.
			m_DbFields.Add(New DBField(TableName, Fields.MetadataKey.ToString, True, GetType(String), 150, , , , ,
									   "The key used to look up this metadata."))

			m_DbFields.Add(New DBField(TableName, Fields.Last_Run_Date_and_Time.ToString, True, GetType(DateTime), , , , , , "The date and time that a related process was run against this metadata.  Used for scheduling purposes."))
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
			' For example, category 3 with key "Import" may occur in one row only, while the same
			' key under category 4 is a separate row.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.MetadataCategory), Fn(Fields.MetadataKey))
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
				Return "Enter table description"
			End Get
		End Property

		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property
	End Class
End Namespace
