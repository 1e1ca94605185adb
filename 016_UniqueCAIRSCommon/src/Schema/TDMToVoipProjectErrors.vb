' Defines the schema of a table that records errors and warnings from bulk TDM to VoIP
' conversions, with one row per message for a project item. The field list is built on first
' access to DBFields and cached in m_DbFields. The constraint methods then use Fn to turn Fields
' members into the names stored on each DBField. SQLJoin and the default property give callers
' table-qualified names and field lookups for queries.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class TDMToVoipProjectErrors
  Implements IClsDatabaseSchema, IClsDataDefinition

  ''' <summary>
  ''' A new MetaSchemaProperties is built on each call, with "Switch" added to its action classes.
  ''' </summary>
  Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    GetMetaProperties = New MetaSchemaProperties
    GetMetaProperties.ActionClass.Add("Switch")
  End Function

  Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
    Get
      TableName = TblName
    End Get
  End Property
  ''' <summary>
  ''' Each call replaces m_DbFields with a fresh collection, whose fields are added in the same
  ''' order as the Fields enum.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection
    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
    ' Groups errors by conversion run, so several rows may share the same SessionGuid.
    m_DbFields.Add(New DBField(TableName, Fields.SessionGuid.ToString, True, GetType(System.Guid)))
    m_DbFields.Add(New DBField(TableName, Fields.ProjectItemGuid.ToString, True, GetType(System.Guid)))
    m_DbFields.Add(New DBField(TableName, Fields.Error_Message.ToString, True, GetType(System.String),,,,,, "The error message."))
    m_DbFields.Add(New DBField(TableName, Fields.Advanced_Call_Stack.ToString, False, GetType(System.String),,,,,, "Advanced call Stack."))
    ' Defaults to 0, so a row counts as an error unless it is marked as a warning.
    m_DbFields.Add(New DBField(TableName, Fields.Warning_Only.ToString, True, GetType(System.Boolean),, Unique.Utilities.DbFieldDefault.Constant0,,,, "Determines whether error is just a warning or not."))

    Return m_DbFields
  End Function

  ''' <summary>
  ''' The collection is built on the first read only; later reads return the same cached instance.
  ''' </summary>
  Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property

  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    ' Only GUID is unique. One project item may collect many errors and warnings across runs.
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
  End Sub

  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    ' Keys each error to a project item GUID. Under the default Rule.None, removing an item does
    ' not cascade to its error rows.
    TDMToVoipProjectItems.RelateToProjectItemsGuid(dsNew, TableName, Fn(Fields.ProjectItemGuid))
  End Sub

  Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

  End Sub


  ''' <summary>
  ''' The lookup uses the enum member's name as the key, so Fields.Error_Message finds the field
  ''' added as "Error_Message".
  ''' </summary>
  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
    Get
      Return DBFields(WhichField.ToString)
    End Get
  End Property


  ''' <summary>
  ''' With IncludeTableInName True, the result is TableName, then a dot, then the field's PermName.
  ''' </summary>
  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      Dim RetValue As String = DBFieldItem(WhichField).PermName
      If IncludeTableInName = True Then RetValue = TableName & "." & RetValue
      Return RetValue
    End Get
  End Property


  ''' <summary>
  ''' The parts are joined with nothing added, so Operator and Value must carry their own spacing
  ''' and quoting; Fields.Warning_Only with " = " and "1" gives the qualified name followed by " =
  ''' 1".
  ''' </summary>
  Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    Return Me.Fn(WhichField, True) & [Operator] & Value
  End Function

  Public ReadOnly Property Description() As String
    Get
      Return "Table for storing TDM to VoIP items that failed when doing a bulk conversion"
    End Get
  End Property

  Public ReadOnly Property VisibleToUser() As Boolean
    Get
      Return True
    End Get
  End Property
    ''' <summary>
    ''' Member names double as field keys through ToString, so renaming a member changes which field
    ''' it resolves to.
    ''' </summary>
    Public Enum Fields
        GUID
        SessionGuid
        ProjectItemGuid
        Error_Message
        Advanced_Call_Stack
        Warning_Only
    End Enum
End Class
End Namespace
