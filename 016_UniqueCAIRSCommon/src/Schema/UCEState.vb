' Describes a status record kept per switch. It holds the last update and collection times, the
' current UCEStatus as a byte, the date of the last error and a collection monitor GUID. Fields
' are built lazily into m_DbFields through DBFields. SwitchGUID carries the switch relationship,
' and Current_Status carries a dropdown over UCEStatus. Because SwitchGUID is unique, there is at
' most one row per switch, and RelateToGroupGUID can make this table the parent end of other
' tables' foreign keys.
Imports Unique.Utilities
Imports System.Data

Namespace Schema
Partial Public Class UCEState
  Implements IClsDatabaseSchema
  Implements IClsDataDefinition

  Public Enum Fields
    SwitchGUID
    Last_Updated
    Current_Status
    Last_Collected
    DateLastError
    UCECollectionMonitorGUID
  End Enum

  ''' <summary>
  ''' The enum is backed by Byte to match the Current_Status column: ShutDown is 0, FOS_System_Error
  ''' is 1 and Running is 2.
  ''' </summary>
  Enum UCEStatus As Byte
    ShutDown
    FOS_System_Error
    Running
  End Enum

  Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    Dim metaProps As New Unique.Meta.DBSchema.MetaSchemaProperties
    metaProps.ActionClass.Add("ActiveCalls")
    Return metaProps
  End Function

  Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property

  ''' <summary>
  ''' Replaces m_DbFields as well as returning it, so a second call discards the cached collection.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection
    With m_DbFields
      ' Switch.SwitchGUIDRelationship() attaches the switch relationship descriptor to this
      ' column's definition.
      .Add(New DBField(TableName, Fields.SwitchGUID.ToString, False, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.Required, CAIRS.Common.Schema.Switch.SwitchGUIDRelationship()))
      .Add(New DBField(TableName, Fields.Last_Updated.ToString, False, GetType(System.DateTime), , Unique.Utilities.DbFieldDefault.Required))
      ' The dropdown manager built from UCEStatus is attached to the byte column; the skipped
      ' arguments keep their defaults.
      .Add(New DBField(TableName, Fields.Current_Status.ToString, False, GetType(System.Byte), , Unique.Utilities.DbFieldDefault.Required, , , , , , GetUCEStateDropdownManager()))
      .Add(New DBField(TableName, Fields.Last_Collected.ToString, False, GetType(System.DateTime), , Unique.Utilities.DbFieldDefault.Required))
      ' Unlike the four fields above, these two pass no default argument and supply description
      ' text instead.
      .Add(New DBField(TableName, Fields.DateLastError.ToString, False, GetType(DateTime), , , , , , "The date of the last error."))
      .Add(New DBField(TableName, Fields.UCECollectionMonitorGUID.ToString, False, GetType(Guid), , , , , , "The collection monitor of the state."))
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
  ''' The unique constraint on SwitchGUID limits the table to one state row per switch; dsNew must
  ''' already contain the table.
  ''' </summary>
  Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    'Uniqueness
    Call CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID)})
  End Sub

  Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    Call Switch.RelateToGroupGUID(dsNew, Me.TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.None)
  End Sub

  ''' <summary>
  ''' No index is built here; the unique constraint is the only key structure this class adds.
  ''' </summary>
  Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
  End Sub

  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
    Get
      Return DBFields(WhichField.ToString)
    End Get
  End Property

  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      ' The enum name is used directly. For example, Fn(Fields.Last_Collected, True) returns
      ' TableName & ".Last_Collected".
      Dim sField As String = WhichField.ToString
      If IncludeTableInName Then sField = TableName & "." & sField
      Return sField
    End Get
  End Property

  Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    ' The pieces are concatenated without spaces or quoting, so the caller must supply a
    ' ready-to-use operator and a quoted Value.
    Return Fn(WhichField, True) & [Operator] & Value
  End Function

  Public ReadOnly Property Description() As String
    Get
      Return "Temporary store for the last time UCE reported status"
    End Get
  End Property

  Public ReadOnly Property VisibleToUser() As Boolean
    Get
      Return True
    End Get
  End Property

  ''' <summary>
  ''' Shared, and a new manager is created on each call, so every DBField that uses it gets its own
  ''' instance.
  ''' </summary>
  Public Shared Function GetUCEStateDropdownManager() As DBField.DropdownManagerClass
    Return New DBField.DropdownManagerClass(GetType(UCEState.UCEStatus))
  End Function

  ''' <summary>
  ''' Creates a throwaway UCEState only to read its TableName and SwitchGUID column name. It then
  ''' adds a foreign key from p_TableToRelate.p_FieldToRelate to that column, and both rules default
  ''' to Rule.None when omitted.
  ''' </summary>
  Public Shared Sub RelateToGroupGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
    Dim objSc As New UCEState
    CreateForeignKey(p_dsNew, p_TableToRelate, objSc.TableName, p_FieldToRelate, objSc.Fn(Fields.SwitchGUID), DeleteRule, "", UpdateRule)
  End Sub

End Class
End Namespace
