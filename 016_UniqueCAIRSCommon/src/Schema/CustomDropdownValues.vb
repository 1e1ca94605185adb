Option Strict Off
Option Explicit On

Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
Partial Public Class CustomDropdownValues
    Implements IClsDatabaseSchema
    Implements Unique.Utilities.IClsDataDefinition        'this interface requires that we implement a TableName, DBFields collection, and some 'create' functions


    ''' <summary>
    ''' Uses the same "FieldCustomization" action class as its parent, CustomDropdownMain.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim sc As New MetaSchemaProperties
        sc.ActionClass.Add("FieldCustomization")
        Return sc
    End Function


  Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property


  Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      Return Me.DBFields.Item(WhichField.ToString)
    End Get
  End Property
  ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
    Get
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property
  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      Dim s As String = Me.DBFields.Item(WhichField.ToString).PermName
      If IncludeTableInName Then
        s = TableName & "." & s
      End If
      Return s
    End Get
  End Property
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection

    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
    ' Required reference to the parent dropdown. The foreign key in CreateForeignKeyConstraints
    ' rejects values with no matching CustomDropdownMain row.
    m_DbFields.Add(New DBField(TableName, Fields.CustomDropdownMainGUID.ToString, True, GetType(System.Guid)))
    ' Capped at 250 characters. Nothing here makes the value unique within its dropdown.
    m_DbFields.Add(New DBField(TableName, Fields.Value.ToString, True, GetType(System.String), 250))
    m_DbFields.Add(New DBField(TableName, Fields.Notes.ToString, False, GetType(System.String)))
    ' Optional ordering key, so rows may have no Sort value.
    m_DbFields.Add(New DBField(TableName, Fields.Sort.ToString, False, GetType(System.Int32) ))

    Return m_DbFields
  End Function

  ''' <summary>
  ''' The relation is created with the default None rules, so CustomDropdownMain rows that still
  ''' have values here are not cascaded.
  ''' </summary>
  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    ' need a foreign key contraint so that we can't add records to target tables that relate to parent records that don't exist.
    ' VS won't let you create these from the schema, so we create them from the database layer here.
    ' if this FK constraint ever gets removed, code must be revised everywhere to make sure parent table records are created
    ' before related records.
    CustomDropdownMain.RelateToCustomDropdownMainGUID(dsNew, TableName, Fn(Fields.CustomDropdownMainGUID))
  End Sub

  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Only GUID is unique. The same Value may appear more than once under one dropdown.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
  End Sub


    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

#Region "Constants and Custom properties and functions"

    ''' <summary>
    ''' Hidden from users, even though the parent CustomDropdownMain table is visible.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Deprecated - This table exists only so that data can be converted into the new table, CustomDropdownFieldValues"
        End Get
    End Property
#End Region

#Region "Composed Functions"

    ''' <summary>
    ''' Member names are used as column names through ToString. Renaming a member changes the column
    ''' that Fn resolves.
    ''' </summary>
    Public Enum Fields
        GUID
        CustomDropdownMainGUID
        Value
        Notes
        Sort
    End Enum
#End Region

End Class
End Namespace
