' Describes the bulk change project table: a GUID key, a required name, a target and an operation
' each stored as a Byte and picked from dropdowns built over the BulkChange definition types, and
' two free-text columns for a description and project properties. DBFields builds the field
' collection on its first read and caches it in m_DbFields. The indexer and Fn look fields up by
' enum member name. The only constraint created is uniqueness on GUID, and the foreign key and
' index methods do nothing.
Imports Unique.Utilities
Imports Unique.Framework

Namespace Schema
	Partial Public Class BulkChangeProject
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition

		''' <summary>
		''' Member names double as column names, because GetFields, DBFieldItem and Fn all use the
		''' member's ToString, so renaming a member renames its column.
		''' </summary>
		Enum Fields

			'''''''''''''''''''''''''''''''''''''''
			' Codes in the following range are RESERVED for the system, DO NOT CHANGE.
			'''''''''''''''''''''''''''''''''''''''
			GUID
			'''''''''''''''''''''''''''''''''''''''
			' Codes 1-500 are available
			'''''''''''''''''''''''''''''''''''''''
			Name
			Target
			Operation
			Description
			Properties

		End Enum

		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
			GetMetaProperties.ActionClass.Add(TblName)
		End Function


		Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				TableName = TblName
			End Get
		End Property

		Private Function GetFields() As Utilities.DBFieldCollection
			' Initialize the field items 
			m_DbFields = New Utilities.DBFieldCollection

			' GUID is declared with only table, name, flag and type, while every other field also
			' passes a size, a default and a description.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.Name.ToString, True, GetType(String), 256, _
				Utilities.DbFieldDefault.Required, , , , "Name of the bulk update project"))

			' Target is stored as a Byte, and its value is chosen from a dropdown built over
			' BulkChangeTargetType rather than typed freely.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.Target.ToString, True, GetType(Byte), 0, _
				Utilities.DbFieldDefault.Required, , , , "Target area of Cairs.net to be updated.", False, _
				New Utilities.DBField.DropdownManagerClass(GetType(BulkChange.Definition.BulkChangeTargetType))))

			' Operation follows the same Byte-plus-dropdown pattern as Target, this time over
			' OperationType.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.Operation.ToString, True, GetType(Byte), 0, _
				Utilities.DbFieldDefault.Required, , , , "Type of operation to perform on the tables (ie) insert, update or delete.", False, _
				New Utilities.DBField.DropdownManagerClass(GetType(BulkChange.Definition.OperationType))))

			' Description and Properties pass False as the third argument, where the first four
			' fields pass True.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.Description.ToString, False, GetType(String), 0, _
				 Utilities.DbFieldDefault.Required, , , , "Name of the bulk update project"))

			m_DbFields.Add(New Utilities.DBField(TableName, Fields.Properties.ToString, False, GetType(String), 0, _
				Utilities.DbFieldDefault.Required, , , , "Properties of the project such as source data, associations encoded in JSON."))


			Return m_DbFields
		End Function

		''' <summary>
		''' Stays Nothing until DBFields is first read, and GetFields assigns it directly, so
		''' calling GetFields again replaces the cached collection.
		''' </summary>
		Private m_DbFields As Utilities.DBFieldCollection
		Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Fn here returns the enum text without reading DBFields, so building constraints does
			' not build the field collection; dsNew must already hold a table named TableName.
			Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
			Get
				' The first use of the indexer triggers the lazy build of DBFields.
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property

		''''''''''''''''''''''''''''''''''''''''''''''''''''''''' 
		' Description: Property that returns the unique name of 
		'   the field.
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				' For example, Fn(Fields.Name, True) yields TableName followed by ".Name".
				Fn = WhichField.ToString
				If IncludeTableInName Then Fn = TableName & "." & Fn
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Bulk update project."
			End Get
		End Property

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

	End Class

End Namespace
