' Describes a cache table whose rows hold a copy of switch data as JSON, keyed by GUID and stamped
' with sync and compare times. The column list is built lazily from the Fields enum through
' DBFields and GetFields. Fn and the default property turn enum members into column names. The
' constraint hooks add a unique constraint on GUID and a foreign key from GUID to the AS5300Phone
' table's GUID, passing Rule.Cascade for both the delete and update rules.
Imports Unique.CAIRS.Common.Schema.Utility
Imports System.Data.SqlDbType
Imports Unique.Utilities

Namespace Schema

	''' <summary>
	''' Defines the AS5300APICache table.
	''' </summary>
	Partial Public Class AS5300APICache
		Implements IClsDatabaseSchema, IClsDataDefinition

		''' <summary>
		''' Member names are used verbatim as column names through ToString in GetFields, Fn and the
		''' default property, so renaming a member renames the column.
		''' </summary>
		Public Enum Fields

			''' <summary>
			''' This is the GUID of the AS5300 switch employee that was synced.
			''' </summary>
			GUID

			''' <summary>
			''' Indicates what date this employee was last synced.
			''' </summary>
			Last_Sync_Time

			''' <summary>
			''' Stores the data from the switch, in a JSON object.
			''' </summary>
			JSONObjectData

			''' <summary>
			''' Indicates what date this employee data was last compared with the data in the switch.
			''' </summary>
			Last_Compare_Time

		End Enum

		Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

			Dim Ret As New Unique.Meta.DBSchema.MetaSchemaProperties
			Ret.ActionClass.Add("SetManagement")
			Return Ret
		End Function
		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		''' <summary>
		''' Adds the columns in enum order and stores the collection in m_DbFields as well as
		''' returning it, so the DBFields cache and this result are the same object.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
			m_DbFields.Add(New DBField(TableName, Fields.Last_Sync_Time.ToString, True, GetType(DateTime), , DBField.RelationshipDefault, , , , "The date and time that this phone was last synced."))
			m_DbFields.Add(New DBField(TableName, Fields.JSONObjectData.ToString, True, GetType(String), , DBField.RelationshipDefault, , , , "The cached data, in JSON format.  This is the data as it is represented in cairs.net."))
			m_DbFields.Add(New DBField(TableName, Fields.Last_Compare_Time.ToString, True, GetType(DateTime), , DBField.RelationshipDefault, , , , "The date and time that this phone was last compared with data in the switch."))

			Return m_DbFields

		End Function

		''' <summary>
		''' Builds the field list only on first access, while m_DbFields is still Nothing, and
		''' returns the cached collection afterwards.
		''' </summary>
		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

			' A unique constraint on GUID alone allows at most one cache row per GUID.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

			' The cached row's GUID column is made a foreign key to AS5300Phone.GUID, which ties
			' each cache row to one phone row.
			AS5300Phone.RelateToGUID(dsNew, TableName, Fn(Fields.GUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

		End Sub

		''' <summary>
		''' Looks a field up by the enum member's name, so each Fields member must have a matching
		''' entry in GetFields.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property

		''' <summary>
		''' For example, Fn(Fields.GUID) gives "GUID", and Fn(Fields.GUID, True) gives TableName
		''' followed by ".GUID".
		''' </summary>
		Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim Ret = WhichField.ToString
				If IncludeTableInName Then Ret = TableName & "." & Ret
				Return Ret
			End Get
		End Property

		ReadOnly Property Description As String
			Get
				Return "Stores data that is cached from the switch."
			End Get
		End Property

		ReadOnly Property VisibleToUser As Boolean
			Get
				Return False
			End Get
		End Property


	End Class

End Namespace
