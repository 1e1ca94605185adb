' Defines the schema of the vendor media import delimiter table: its three columns, uniqueness
' constraints, and helpers that build column names and SQL fragments. Field definitions are built
' on first access to DBFields and cached in m_DbFields. The indexer, Fn and SQLJoin all read
' through that cache. Shared helpers create a throwaway instance so other tables can get this
' table's name and GUID column when relating to it.
Option Strict On
Imports System.Data
Imports Unique.Utilities

Namespace Schema
	''' <summary>
	''' Keeps track of delimiters used for vendor media imports.
	''' </summary>
	Partial Public Class VendorMediaImportDelimeter
    Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
      Dim props As New Meta.DBSchema.MetaSchemaProperties
      props.ActionClass.Add("BillingAccount")
      props.ActionClass.Add("VendorInvoice")
      Return props
    End Function

    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection

			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
			' Name is limited to 50 characters and Value to 2, so a delimiter value holds at most
			' two characters.
			m_DbFields.Add(New DBField(TableName, Fields.Delimiter_Name.ToString, True, GetType(String), 50, DbFieldDefault.FirstEntry, Nothing, Nothing, DBField.SqlAggregateType.NotSet, "The name that describes the delimiter.  For example (tab) for a tab delimiter.", False, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(TableName, Fields.Value.ToString, True, GetType(String), 2, DbFieldDefault.FirstEntry, Nothing, Nothing, DBField.SqlAggregateType.NotSet, "The actual delimiter value.", False, Nothing, False, Nothing, Nothing))

			Return m_DbFields
		End Function

		Private m_DbFields As DBFieldCollection
		Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				' The collection is built once per instance; later reads return the same cached
				' collection.
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Names and GUIDs must each be unique, but Value is not constrained, so two names may
			' share one delimiter value.
			CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Delimiter_Name)})
      CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
			Get
				' The enum member's ToString is the lookup key, so each enum name must match the
				' name passed when the field is added in GetFields.
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim FieldName As String = DBFieldItem(WhichField).PermName
				' With the flag set, Value becomes TableName & ".Value" (using PermName for the
				' column part).
				If IncludeTableInName = True Then FieldName = TableName & "." & FieldName
				Return FieldName
			End Get
		End Property

		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			' Pieces are joined with no spacing or quoting, so SQLJoin(Fields.Value, "=", "'x'")
			' yields the qualified column immediately followed by ='x'; callers supply any spaces
			' and quotes.
			Return Fn(WhichField, True) & [Operator] & Value
		End Function

    Public ReadOnly Property Description As String
      Get
        Return "Keeps track of delimiters used for vendor media imports."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return False
      End Get
    End Property

    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
			Dim ns As New VendorMediaImportDelimeter
			Dim rel As New DBField.SchemaRelationship(ns, Fields.GUID.ToString, New String() {
																												 Fields.Delimiter_Name.ToString, Fields.Value.ToString})
			Return rel
    End Function

    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_VendorGUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
      Dim _tableToRelate As New VendorMediaImportDelimeter
      ' Creates a foreign key from the caller's column to this table's unqualified GUID column,
      ' with the given delete and update rules.
      ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate _
                              , _tableToRelate.TableName, p_VendorGUIDFieldToRelate _
                              , _tableToRelate.Fn(VendorMediaImportDelimeter.Fields.GUID, False), DeleteRule, "", UpdateRule)
    End Sub

      ''' <summary>
      ''' Member names double as field names in GetFields and the lookups.
      ''' </summary>
      Public Enum Fields
          GUID
          Delimiter_Name
          Value
      End Enum
  End Class

End Namespace
