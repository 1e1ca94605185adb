' Defines the ServiceManagerStatus table, which holds status and progress details for an item
' keyed by ServiceManagerGUID. The columns are built on the first read of DBFields and cached in
' m_DbFields, and the indexer reads them through that cache. Unlike DBFieldItem, Fn builds column
' names straight from the enum text. CreateTableConstraints makes ServiceManagerGUID unique in a
' DataSet that already contains this table. CreateForeignKeyConstraints then ties that column to
' ServiceManagerConfiguration, so there is at most one status row per GUID, and it is linked to
' its configuration entry.
Imports Unique.CAIRS.APIBase
Imports Unique.Cairs.Common.Schema
Imports Unique.CoreBase
Imports Unique.CUtil
Imports Unique.DTO
Imports Unique.Utilities

Namespace Schema
Public Class ServiceManagerStatus
    Implements IClsDatabaseSchema
  Implements IClsDataDefinition

  Public Enum Fields
    ServiceManagerGUID
    Date_Last_Started
    Date_Last_Completed
    Last_Reported_Status
    Status_Last_Updated_Date
    Process_Current_Record
    Total_Records_To_Process
    Additional_Process_Information
    Next_Expected_Process_Run_Time
  End Enum

  Public Const TblName As String = "ServiceManagerStatus"
  Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property

  Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    Dim ret As New Unique.Meta.DBSchema.MetaSchemaProperties
    'Provide properties / settings for this table.
    ret.ActionClass.Add("ServiceExceptionLog")
    ' Same action classes as CESMonitor; the second is taken from the
    ' ServiceManagerConfiguration.TblName constant.
    ret.ActionClass.Add(Unique.CAIRS.Common.Schema.ServiceManagerConfiguration.TblName)
    Return ret
  End Function

  Private m_DbFields As Utilities.DBFieldCollection
  Private Function GetFields() As Utilities.DBFieldCollection
    ' This rebuilds the collection and stores it in m_DbFields; DBFields calls it only while that
    ' cache is empty.
    m_DbFields = New Utilities.DBFieldCollection
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.ServiceManagerGUID.ToString, True, GetType(Guid)))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.Date_Last_Started.ToString, False, GetType(DateTime), , , , , , "Date the action was last initiated"))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.Date_Last_Completed.ToString, False, GetType(DateTime), , , , , , "Date the action last completed successfully"))
    ' The status is stored as a Byte. Its choices come from a DropdownManagerClass built on the
    ' DTO.Table.ServiceManagerLogging.StatusOption type.
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.Last_Reported_Status.ToString, False, GetType(Byte), , , , , , "Indicates what the status was the last time the status of this process was updated.", , New DBField.DropdownManagerClass(GetType(DTO.Table.ServiceManagerLogging.StatusOption))))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.Status_Last_Updated_Date.ToString, False, GetType(DateTime), , , , , , "The time the status for this process was last updated."))
    ' Current record and total record count are separate Integer columns. Together they describe
    ' progress, for example record 25 of 100.
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.Process_Current_Record.ToString, False, GetType(Integer), , , , , , "If standard notification or higher is used, then this is the number of the current record being processed."))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.Total_Records_To_Process.ToString, False, GetType(Integer), , , , , , "If standard notification or higher is used, then this is the number of the total number of records being processed."))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.Additional_Process_Information.ToString, False, GetType(String), , , , , , "If Detail Current notification or higher is used, then this is additional information about the current process.  For some processes, some additional information can be provided at a standard notification level."))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.Next_Expected_Process_Run_Time.ToString, False, GetType(DateTime), , , , , , "An estimate provided by the system of when this process will run next."))
    Return m_DbFields
  End Function

  Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      ' Lazy build on first access; every later read returns the same cached collection.
      If m_DbFields Is Nothing Then
        m_DbFields = GetFields()
      End If
      Return m_DbFields
    End Get
  End Property

  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    ' The unique constraint on ServiceManagerGUID limits this table to one row per GUID. It
    ' requires dsNew to already hold a table named TblName.
    Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.ServiceManagerGUID))
  End Sub

  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    ' The link to ServiceManagerConfiguration is delegated to its RelateToGUID helper, with
    ' Data.Rule.Cascade passed for both rule arguments. Changes to the related configuration row
    ' therefore cascade to this row under those rules.
    ServiceManagerConfiguration.RelateToGUID(dsNew, TableName, Fn(Fields.ServiceManagerGUID), Data.Rule.Cascade, Data.Rule.Cascade)
  End Sub

  Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
  End Sub

  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
    Get
      ' The field is looked up by the enum member's text in the cached DBFields collection.
      Return Me.DBFields(WhichField.ToString)
    End Get
  End Property
  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      ' The name comes from the enum text alone, without the field collection. For example,
      ' Fn(Fields.Date_Last_Started, True) returns "ServiceManagerStatus.Date_Last_Started".
      Dim Str As String = WhichField.ToString
      If IncludeTableInName Then Str = Me.TableName & "." & Str
      Return Str
    End Get
  End Property

#Region "Description of Table"
  Public ReadOnly Property Description() As String
    Get
      Return "Enter table description"
    End Get
  End Property

  Public ReadOnly Property VisibleToUser As Boolean
    Get
      Return True
    End Get
  End Property
#End Region
End Class
End Namespace
