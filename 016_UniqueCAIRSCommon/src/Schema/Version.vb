' Describes the Version table: a version number string, a conversion date, and a flag telling
' whether the system needs initializing after an update. Shared TblName and VersionNumber give the
' table name and version string without an instance. Fn resolves names through DBFieldItem and
' PermName, so any column name lookup builds the cached field list first. The table is hidden from
' users and defines no foreign keys or indexes.
Imports Unique.Utilities

Namespace Schema
Partial Public Class Version
  Inherits BaseSharedTable
  Implements IClsDatabaseSchema
  Implements IClsDataDefinition

  Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    Dim metaProps As New Unique.Meta.DBSchema.MetaSchemaProperties
    metaProps.ActionClass.Add("Maintenance")
    Return metaProps
  End Function

  Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property

  ''' <summary>
  ''' Shared so callers can name the table without constructing a Version; TableName simply forwards
  ''' to it.
  ''' </summary>
  Public Shared ReadOnly Property TblName() As String
    Get
      Return "Version"
    End Get
  End Property

  ''' <summary>
  ''' A fixed string. The Version_Number column allows up to 20 characters, and its unique
  ''' constraint keeps each version string to a single row.
  ''' </summary>
  Public Shared ReadOnly Property VersionNumber() As String
    Get
      Return "4.0.14.22409"
    End Get
  End Property

  ''' <summary>
  ''' Assigns m_DbFields as well as returning it; all three columns are Required.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection
    With m_DbFields
      .Add(New DBField(TableName, Fields.Version_Number.ToString, False, GetType(String), 20, Unique.Utilities.DbFieldDefault.Required))
      .Add(New DBField(TableName, Fields.Conversion_Date.ToString, False, GetType(System.DateTime), , Unique.Utilities.DbFieldDefault.Required))
      .Add(New DBField(TableName, Fields.Require_System_Init.ToString, False, GetType(Boolean), , Unique.Utilities.DbFieldDefault.Required, , , , "Indicates whether the system need to be initialized after updating through DB creator."))
    End With
    Return m_DbFields
  End Function

  Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property

  ''' <summary>
  ''' dsNew must already contain the Version table; only one row may exist for each Version_Number.
  ''' </summary>
  Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    'Uniqueness
    Call CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Version_Number)})
  End Sub

  Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
  End Sub

  Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
  End Sub

  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      Return DBFields(WhichField.ToString)
    End Get
  End Property

  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      ' Reads the field's PermName instead of the enum name, so the first call triggers GetFields
      ' through DBFields. For example, Fn(Fields.Conversion_Date, True) returns TableName & "." &
      ' that PermName.
      Dim sField As String = Me.DBFieldItem(WhichField).PermName
      If IncludeTableInName Then sField = TableName & "." & sField
      Return sField
    End Get
  End Property

  Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    ' No spaces or quoting are added, so Value must arrive ready for SQL.
    Return Fn(WhichField, True) & [Operator] & Value
  End Function

  ''' <summary>
  ''' Member order fixes the numeric values 0, 1 and 2, but GetFields and the lookups use only the
  ''' member names.
  ''' </summary>
  Enum Fields As Integer
    Version_Number
    Conversion_Date

    Require_System_Init
  End Enum

  Public ReadOnly Property VisibleToUser() As Boolean
    Get
      Return False
    End Get
  End Property

  Public ReadOnly Property Description() As String
    Get
      Return "" 'Not visible ot users or admins
    End Get
  End Property
End Class
End Namespace
