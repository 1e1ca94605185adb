' Describes one table for the schema tooling: a GUID key, a switch reference, a CUCM phone GUID
' and a DeleteOnSyncSuccess flag. The column list is built lazily through DBFields and cached in
' m_DbFields. Fn turns a Fields member into a column name for the constraint and foreign-key
' builders, which read the table from the DataSet they are given by TableName.
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class CiscoAlwaysSync
  Implements IClsDatabaseSchema, IClsDataDefinition

  Sub New()

  End Sub

  Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    Dim Metadata As New MetaSchemaProperties

    Return Metadata
  End Function

  Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property

  ''' <summary>
  ''' Each call replaces m_DbFields with a new collection. Column names are Fields.ToString, so
  ''' renaming an enum member renames the column.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection()

    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

    m_DbFields.Add(New DBField(TableName, Fields.SwitchGuid.ToString, True, GetType(Guid), , DbFieldDefault.NULL, , , , "Reference to the switch related to the record."))

    m_DbFields.Add(New DBField(TableName, Fields.CucmGuid.ToString, True, GetType(Guid), , DbFieldDefault.NULL, , , , "The GUID of the phone in the CUCM database"))

    ' DbFieldDefault.TrueBit makes a new row default to true unless a value is supplied.
    m_DbFields.Add(New DBField(TableName, Fields.DeleteOnSyncSuccess.ToString, True, GetType(Boolean), , DbFieldDefault.TrueBit, , , , "If true, this record will be deleted when the record is successfully synced.  If false, the record will remain in the always sync list even if the record syncs successfully"))

    Return m_DbFields
  End Function

  Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      ' The collection is built only on the first read; later reads return the cached one.
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property

  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
    ' The pair is unique, so the same CucmGuid may appear under two switches but only once per
    ' switch.
    CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SwitchGuid), Fn(Fields.CucmGuid)})
  End Sub

  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    ' Cascade is passed for both the delete rule and the update rule of the switch link.
    Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGuid), Rule.Cascade, Rule.Cascade)
  End Sub

  Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

  End Sub

  ''' <summary>
  ''' The lookup is by the enum member's name, so it depends on the name passed to DBField in
  ''' GetFields.
  ''' </summary>
  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      Return DBFields.Item(WhichField.ToString)
    End Get
  End Property

  ''' <summary>
  ''' For example, Fn(Fields.CucmGuid, True) gives TableName &amp; ".CucmGuid", and
  ''' Fn(Fields.CucmGuid) gives "CucmGuid".
  ''' </summary>
  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      Dim sFn As String = WhichField.ToString
      If IncludeTableInName = True Then
        sFn = TableName & "." & sFn
      End If
      Return sFn
    End Get
  End Property

  Public ReadOnly Property Description As String
    Get
      Return "Table holding CUCM guids to always sync with a changes only sync."
    End Get
  End Property

  Public ReadOnly Property VisibleToUser As Boolean
    Get
      Return True
    End Get
  End Property
    ''' <summary>
    ''' The member names double as column names through ToString.
    ''' </summary>
    Public Enum Fields
        GUID
        SwitchGuid
        CucmGuid
        DeleteOnSyncSuccess
    End Enum
End Class
End Namespace
