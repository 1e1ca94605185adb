' Describes a table of per-switch collection settings: a GUID key, the owning switch, a start and
' end time held as five-character strings, and a minute frequency. The field list is built once
' and cached in m_DbFields through DBFields. The indexer, Fn and SQLJoin derive column names from
' the Fields enum. CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes each look
' the table up by TableName, so dsNew must already contain it. GetChanges reports four column
' names that are not among the current Fields.
Imports Unique.Utilities

Namespace Schema
Partial Public Class UCECollectionMonitor
  Implements IClsDatabaseSchema
  Implements IClsDataDefinition
  Implements IClsChangedSchema

  Public Enum Fields
    GUID
    SwitchGUID
    Start_Time
    End_Time
    Minutes_Frequency
  End Enum

  ''' <summary>
  ''' A new MetaSchemaProperties is built on each call and tagged with the "ActiveCalls" action
  ''' class, so one caller's changes do not reach another.
  ''' </summary>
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
  ''' Assigns m_DbFields as well as returning it, so calling this again replaces the cached
  ''' collection and loses any changes made to it.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection
    With m_DbFields
      .Add(New DBField(TableName, Fields.GUID.ToString, False, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.Assigned))
      .Add(New DBField(TableName, Fields.SwitchGUID.ToString, False, GetType(System.Guid), , Unique.Utilities.DbFieldDefault.Required))
      ' The start and end times are five-character strings, not date or time columns, so any
      ' parsing or ordering is left to whoever reads them.
      .Add(New DBField(TableName, Fields.Start_Time.ToString, False, GetType(String), 5, Unique.Utilities.DbFieldDefault.Required))
      .Add(New DBField(TableName, Fields.End_Time.ToString, False, GetType(String), 5, Unique.Utilities.DbFieldDefault.Required))
      .Add(New DBField(TableName, Fields.Minutes_Frequency.ToString, False, GetType(System.Int16), , Unique.Utilities.DbFieldDefault.Required))
    End With
    Return m_DbFields
  End Function

  Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      ' The first access builds the fields; later accesses return that same collection instance.
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property

  ''' <summary>
  ''' The unique constraint on GUID alone lets other tables key on it.
  ''' </summary>
  Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    'Uniqueness
    Call CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
  End Sub

  Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    ' Switch.RelateToGroupGUID links SwitchGUID to the Switch schema, with Rule.Cascade and then
    ' Rule.None passed as the two rule arguments.
    Call Switch.RelateToGroupGUID(dsNew, Me.TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.None)
  End Sub

  Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    Dim iargs As New Unique.Utilities.ADOMod.BuildIndexArgs
    With iargs
      .Table = dsNew.Tables(TableName)
      .FieldsToIndex = New String() {Fn(Fields.SwitchGUID)}
      ' The index is keyed only on SwitchGUID and carries the time and frequency columns as
      ' included fields, so a lookup by switch can read its settings from the index.
      .AdditionalIncludeFieldsInIndex = New String() {Fn(Fields.Start_Time), Fn(Fields.End_Time), Fn(Fields.Minutes_Frequency)}
    End With
    Unique.Utilities.ADOMod.CreateIndexNonUnique(iargs)
  End Sub

  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
    Get
      ' This lookup and GetFields both key on the enum member's ToString, so the two stay
      ' consistent when a member is renamed.
      Return DBFields(WhichField.ToString)
    End Get
  End Property

  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      ' The enum name is used as is, without touching DBFields. For example, Fn(Fields.End_Time,
      ' True) returns TableName & ".End_Time".
      Dim sField As String = WhichField.ToString
      If IncludeTableInName Then sField = TableName & "." & sField
      Return sField
    End Get
  End Property

  Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    ' Operator and Value are joined with no spaces or quoting, so SQLJoin(Fields.SwitchGUID, "=",
    ' "'abc'") yields TableName & ".SwitchGUID='abc'". The caller must quote Value.
    Return Fn(WhichField, True) & [Operator] & Value
  End Function

  Public ReadOnly Property Description() As String
    Get
      Return "Settings for tracking call record frequency"
    End Get
  End Property

  Public ReadOnly Property VisibleToUser() As Boolean
    Get
      Return True
    End Get
  End Property

  Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
    ' A fresh list is built on each call. Each entry names a column absent from the Fields enum,
    ' and all four entries share the same second argument.
    GetChanges = New List(Of Utility.ChangeSchemaItem)
    Dim csi As Utility.ChangeSchemaItem

    csi = New Utility.ChangeSchemaItem("On_Track_Start_Time", #11/3/2011#)
    GetChanges.Add(csi)

    csi = New Utility.ChangeSchemaItem("On_Track_End_Time", #11/3/2011#)
    GetChanges.Add(csi)

    csi = New Utility.ChangeSchemaItem("On_Track_Minutes_Frequency", #11/3/2011#)
    GetChanges.Add(csi)

    csi = New Utility.ChangeSchemaItem("Off_Track_Minutes_Frequency", #11/3/2011#)
    GetChanges.Add(csi)

  End Function

End Class
End Namespace
