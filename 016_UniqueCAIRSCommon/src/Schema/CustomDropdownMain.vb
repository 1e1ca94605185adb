' Defines the schema of a table whose rows are keyed by GUID and each name a table and a field,
' with free-text notes. DBFields builds the field list on first read through GetFields and caches
' it in m_DbFields, and DBFieldItem, Fn and CreateTableConstraints all read through that cache.
' Schema code passes in a DataSet that already holds a table under TableName, and
' CreateTableConstraints adds the unique keys to it. RelateToCustomDropdownMainGUID lets other
' schema classes, such as CustomDropdownValues, point a foreign key at this table's GUID column.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
Partial Public Class CustomDropdownMain
    Implements IClsDatabaseSchema
    Implements Unique.Utilities.IClsDataDefinition


    ''' <summary>
    ''' A new MetaSchemaProperties is built on every call, so a caller that changes the result does
    ''' not affect later calls.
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


  ''' <summary>
  ''' As the default property, an instance indexed as obj(Fields.Notes) returns that DBField; the
  ''' lookup key is the enum member's name.
  ''' </summary>
  Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      Return Me.DBFields.Item(WhichField.ToString)
    End Get
  End Property
  ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
    Get
      ' The field list is built once, on the first read, and reused after that.
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property
  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      ' Returns the field's PermName; with IncludeTableInName set, the result becomes
      ' "<TableName>.<PermName>".
      Dim s As String = Me.DBFields.Item(WhichField.ToString).PermName
      If IncludeTableInName Then
        s = TableName & "." & s
      End If
      Return s
    End Get
  End Property
  Private Function GetFields() As DBFieldCollection
    ' GetFields stores the new collection in m_DbFields as well as returning it.
    m_DbFields = New DBFieldCollection

    ' Each field is named by its Fields member's ToString, which keeps the DBFieldItem and Fn
    ' lookups in step with this list.
    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
    m_DbFields.Add(New DBField(TableName, Fields.Table_Name.ToString, True, GetType(System.String), 256))
    m_DbFields.Add(New DBField(TableName, Fields.Field_Name.ToString, True, GetType(System.String), 256))
    m_DbFields.Add(New DBField(TableName, Fields.Notes.ToString, False, GetType(System.String) ))

    Return m_DbFields
  End Function

  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
  End Sub

  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Two unique keys are added: GUID alone, and the Table_Name plus Field_Name pair. Two rows
        ' may share a Table_Name if their Field_Name differs, but the same pair cannot appear
        ' twice.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Table_Name), Fn(Fields.Field_Name)})
  End Sub


    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub



    Friend Shared Sub RelateToCustomDropdownMainGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String,
                                                   ByVal p_FieldToRelate As String, Optional DeleteRule As Data.Rule = Data.Rule.None,
                                                   Optional UpdateRule As Data.Rule = Data.Rule.None)
        ' A temporary instance is created only to read this table's name and the column name of
        ' its GUID field.
        Dim CDM As New CustomDropdownMain
        CreateForeignKey(p_dsNew, p_TableToRelate, CDM.TableName, p_FieldToRelate,
        CDM.Fn(CustomDropdownMain.Fields.GUID), DeleteRule:=DeleteRule, UpdateRule:=UpdateRule)
    End Sub


#Region "Constants and Custom properties and functions"

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Deprecated - This table exists only so that data can be converted into the new table, CustomDropdownField"
        End Get
    End Property
#End Region

#Region "Composed Functions"

    ''' <summary>
    ''' Renaming a member here also renames the key that GetFields and Fn use.
    ''' </summary>
    Public Enum Fields
        GUID
        Table_Name
        Field_Name
        Notes
    End Enum

#End Region

End Class
End Namespace
