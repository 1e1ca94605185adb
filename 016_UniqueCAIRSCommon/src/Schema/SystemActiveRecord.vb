' Defines the schema of a system table whose only column is a GUID, for the code that builds a
' DataSet from these definitions. The column list is built on first use and cached.
' CreateTableConstraints puts a unique constraint on that column, and no foreign keys or indexes
' are added. Fn turns a Fields member into its column name, with the table name in front when
' asked.
Imports Unique.Utilities

Namespace Schema
	Partial Public Class SystemActiveRecord
		Implements IClsDatabaseSchema, IClsDataDefinition

		''' <summary>
		''' Cache filled by GetFields the first time DBFields is read; it stays Nothing until then.
		''' </summary>
		Private m_DbFields As DBFieldCollection

		Public Enum Fields
			GUID
		End Enum

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim props As New Meta.DBSchema.MetaSchemaProperties()

			props.IsSystemTable = True
			props.ActionClass.Add("SystemMetadataMain")
			Return props
		End Function

		Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return SystemActiveRecord.TblName
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection()
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(guid), , DbFieldDefault.NewGuid))
			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				' Building the list once means later reads and the indexer all get the same
				' collection instance.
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
				' Lookup is by the enum member's text, so each Fields name must match the name
				' given to its DBField in GetFields.
				Return DBFields(WhichField.ToString)
			End Get
		End Property

		Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
			Get
				Dim Result As String = WhichField.ToString
				' For example, Fn(Fields.GUID, True) gives TblName followed by ".GUID"; with the
				' default False it is just "GUID".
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
