' Defines the schema for a table of class-of-service names that are shared across switches. Each
' row holds a GUID key and a unique name of up to 50 characters. The first read of DBFields builds
' the field list and caches it. After that, DBFieldItem, Fn and SQLJoin turn Fields members into
' column names through that cached list. The shared helpers RelateToNameGuid and GUIDRelationship
' let other schemas point one of their columns at this table's GUID.
Imports Unique.Utilities

Namespace Schema
	Partial Public Class ClassOfServiceName
		Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

		''' <summary>
		''' Tags the table with the single action class "Switch"; each call builds a new property
		''' set.
		''' </summary>
		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim metaProps As New Unique.Meta.DBSchema.MetaSchemaProperties
			metaProps.ActionClass.Add("Switch")
			Return metaProps
		End Function

		Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		''' <summary>
		''' Rebuilds the collection from scratch and returns it; DBFields calls it only while the
		''' cache is Nothing, so each instance defines its two columns once.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(TableName, Fields.Class_Of_Service_Name.ToString, True, GetType(String), 50, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "The common name for a class of service.  This is not switch-specific", False, Nothing, False, Nothing, Nothing))
			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Each call adds a separate one-column unique constraint, so neither a GUID nor a
			' common name may repeat in the table.
			Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
			Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Class_Of_Service_Name)})
		End Sub

		Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

		Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property

		''' <summary>
		''' Looks the column up by the enum member's text and returns its PermName, with the table
		''' name and a dot in front when IncludeTableInName is True.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim fieldName As String = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then fieldName = TableName & "." & fieldName
				Return fieldName
			End Get
		End Property

		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Fn(WhichField, True) & [Operator] & Value
		End Function

		Public ReadOnly Property Description As String
			Get
				Return "Provides common names for class of service that are not switch-specific"
			End Get
		End Property

		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property

		Friend Shared Sub RelateToNameGuid(p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_NameGuidFieldToRelate As String, Optional ByVal deleteRule As Rule = Rule.None,
			 Optional ByVal updateRule As Rule = Rule.None)
			' A throwaway instance is made only to read this table's name and GUID column name for
			' the foreign key from the caller's column; both rules default to None.
			Dim nameschema As New ClassOfServiceName

			Call ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, nameschema.TableName, p_NameGuidFieldToRelate, nameschema.Fn(Fields.GUID), deleteRule, "", updateRule)
		End Sub


		Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
			Dim m_clsNameGuid As New ClassOfServiceName
			Dim schema As DBField.SchemaRelationship
			' Describes this table as the target of a GUID reference, with Class_Of_Service_Name
			' as the related field listed for it.
			schema = New DBField.SchemaRelationship(m_clsNameGuid, ClassOfServiceName.Fields.GUID.ToString, {ClassOfServiceName.Fields.Class_Of_Service_Name.ToString})
			Return schema
		End Function

		Public Enum Fields
		    GUID
		    Class_Of_Service_Name
		    Name
		End Enum
	End Class
End Namespace
