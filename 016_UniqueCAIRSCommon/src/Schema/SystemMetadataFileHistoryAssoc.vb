' Describes an association table that pairs rows of SystemMetadataImportFile with rows of
' SystemMetadataHistory. It has no GUID column of its own; the pair of GUIDs is its key, made
' unique by CreateTableConstraints. Each half of the pair is a foreign key to its owning table.
' The column list is built on first read of DBFields and cached.
Imports Unique.Utilities

Namespace Schema
	Partial Public Class SystemMetadataFileHistoryAssoc
		Implements IClsDatabaseSchema, IClsDataDefinition

		Private m_DbFields As DBFieldCollection

		Public Enum Fields
			SystemMetadataImportFileGUID
			SystemMetadataHistoryGUID
		End Enum

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim props As New Meta.DBSchema.MetaSchemaProperties()

			props.IsSystemTable = True
			props.ActionClass.Add("SystemMetadataMain")
			Return props
		End Function

		Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return SystemMetadataFileHistoryAssoc.TblName
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection()
			m_DbFields.Add(New DBField(TableName, Fields.SystemMetadataImportFileGUID.ToString, True,
									  GetType(guid), , , , , ,
									  "Relates to the SystemMetadataImportFile table."))
			m_DbFields.Add(New DBField(TableName, Fields.SystemMetadataHistoryGUID.ToString, True,
									  GetType(guid), , , , , ,
									  "Relates to the SystemMetadataHistory table."))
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
			' The unique pair lets one file link to many history rows and the reverse, but stops
			' the same link from being stored twice.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SystemMetadataImportFileGUID), Fn(Fields.SystemMetadataHistoryGUID))
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Rule.None for both rules means, as in ADO.NET, that deleting or re-keying a file or
			' history row takes no action on the association rows that point to it.
			SystemMetadataImportFile.RelateToMetaImportFileGUID(dsNew, TableName, Fn(Fields.SystemMetadataImportFileGUID), Rule.None, Rule.None)
			SystemMetadataHistory.RelateToMetaHistoryGUID(dsNew, TableName, Fn(Fields.SystemMetadataHistoryGUID), Rule.None, Rule.None)
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' The unique constraint lists the import file column first, so a separate index is
			' added for lookups by history GUID alone.
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SystemMetadataHistoryGUID))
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
				Return "Association table linking SystemMetadataImportFile to SystemMetadataHistory."
			End Get
		End Property

		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property
	End Class
End Namespace
