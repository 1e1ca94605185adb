' Applies the added, deleted and modified rows of an account history DataTable to billed
' assignment account records and writes change-log rows for them. DoSaveChanges binds the four
' data commands to one connection, sends each row to a ManageChange handler by its RowState, and
' commits once after the loop; afterwards it can ask a service to run the call ownership change
' process. Each handler turns row versions into account DTOs, wraps them in an
' AccountChangeLogData and passes that to SaveLogEntry, which builds entries, filters them by
' BillingSettings and gives each a new GUID. The commands are created in the constructor and
' disposed with the helper.
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports Unique.CoreBase
Imports Unique.CoreBase.LogicCore
Imports Unique.DTO
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Helpers.Utility
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing.DynamicBilling.Support

Namespace Helpers.DAOCore.Billing.DynamicBilling.Maintenance
  Public Class AccountManagementChangeHelper
    Inherits DisposableBase

#Region " Data Properties & Fields "

    ''' <summary>
    ''' Built in PreloadData; its UseDynamicBilling flag decides which log entries survive
    ''' RemoveSaveEntriesNotSupportedInSettings.
    ''' </summary>
    Private Property Settings As BillingSettings
    Private Property RangeHelper As RangeManager(Of BillingRange)
    ''' <summary>
    ''' Checks whether a row's ChargeType byte covers the Billing charge type, which gates every log
    ''' entry this class writes.
    ''' </summary>
    Private Property ChargeTypeHelper As ChargeTypeHelper

#End Region

#Region " Standard Code "

    Public Sub New()
      PreloadData()
      InitCommands()
    End Sub

    ''' <summary>
    ''' Runs in the constructor before InitCommands, so the settings and helpers exist before any
    ''' save is attempted.
    ''' </summary>
    Private Sub PreloadData()
      Settings = New BillingSettings()
      RangeHelper = New RangeManager(Of BillingRange)
      ChargeTypeHelper = New ChargeTypeHelper
    End Sub

#End Region

#Region " Log Entry Key Value Objects "

    ''' <summary>
    ''' Carries the before and after images of one account change; the handler picks which are set:
    ''' new only for an add, old only for a delete, both for a modify.
    ''' </summary>
    Private Class AccountChangeLogData
      Public Property NewVersion As DTO.Table.BilledAssignmentAccountChange.DTOBasic

      Public ReadOnly Property HasNewVersion As Boolean
        Get
          Return NewVersion IsNot Nothing
        End Get
      End Property

      Public Property OldVersion As DTO.Table.BilledAssignmentAccountChange.DTOBasic

      Public ReadOnly Property HasOldVersion As Boolean
        Get
          Return OldVersion IsNot Nothing
        End Get
      End Property

    End Class

#End Region

#Region " Save Changes "

    ''' <summary>
    ''' Convenience entry point: creates a helper, saves with the default of starting the ownership
    ''' process, and disposes the helper and its commands through Using.
    ''' </summary>
    Public Shared Sub SaveChanges(p_modelState As ModelState)
      Using helper As New AccountManagementChangeHelper
        helper.DoSaveChanges(p_modelState)
      End Using 'helper
    End Sub

    ''' <summary>
    ''' Every command must share this one connection before any row is handled, so that all inserts,
    ''' updates and deletes are committed together at the end.
    ''' </summary>
    Public Sub DoSaveChanges(p_modelState As ModelState, Optional startCESProcess As Boolean = True)
      Using cnx As IConnectionManager = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.Explicit, Nothing)
        LinkConnection(cnx)
        ' Only the first table of the DataSet stored under the "DataSet" key is read; rows in any
        ' other RowState, such as Unchanged, are skipped.
        Dim myDataSet As DataSet = p_modelState.HashTable("DataSet")
        Dim dtHistory As DataTable = myDataSet.Tables(0)
        For Each dr As DataRow In dtHistory.Rows
          Select Case dr.RowState
            Case DataRowState.Added
              ManageChange_Added(dr)

            Case DataRowState.Deleted
              ManageChange_Deleted(dr)

            Case DataRowState.Modified
              ManageChange_Modified(dr)

          End Select
        Next
        ' Commit happens only after every row succeeds; an exception in a handler leaves the loop
        ' before this line and nothing is committed here.
        cnx.CommitTransaction()
      End Using 'cnx
      ' The ownership process starts after the connection is disposed, so it runs only once the
      ' account changes have been committed.
      If startCESProcess Then
        StartCallOwnershipChangeProcess(p_modelState)
      End If
    End Sub

    ''' <summary>
    ''' A failure to schedule the service is not rethrown; it becomes a warning on the model state
    ''' so the already committed save still stands.
    ''' </summary>
    Public Sub StartCallOwnershipChangeProcess(p_modelState As ModelState)
      Try
        CESServiceManager.StandardActions.SetServiceRecordToRunNow("Change call ownership")
      Catch ex As Exception
        ModelHelper.AddWarningToModelState(p_modelState, "Failed to start Change call ownership process.  Call record ownership information may be out of date.")
      End Try
    End Sub

    ''' <summary>
    ''' The log entries are written before the account row is inserted, both on the shared
    ''' connection.
    ''' </summary>
    Private Sub ManageChange_Added(dr As DataRow)
      Dim dtoNewAccount As DTO.Table.BilledAssignmentAccounts.DTOBasic = TransferDataRowToAccountDTO(dr, DataRowVersion.Current)
      Dim logData As New AccountChangeLogData
      logData.NewVersion = TransferDataRowToChangeDTO(dtoNewAccount)
      SaveLogEntry(logData)
      CmdInsertAccount.Insert(dtoNewAccount)
    End Sub

    ''' <summary>
    ''' A deleted DataRow has no Current version, so the Original values are read, and the delete
    ''' uses that GUID.
    ''' </summary>
    Private Sub ManageChange_Deleted(dr As DataRow)
      Dim dtoOldAccount As DTO.Table.BilledAssignmentAccounts.DTOBasic = TransferDataRowToAccountDTO(dr, DataRowVersion.Original)
      Dim logData As New AccountChangeLogData
      logData.OldVersion = TransferDataRowToChangeDTO(dtoOldAccount)
      SaveLogEntry(logData)
      CmdDeleteAccount.Delete(dtoOldAccount.GUID)
    End Sub

    ''' <summary>
    ''' Both row versions are logged in one call so the old and new charge types and dates are
    ''' recorded as one change; the update receives the new DTO and the old one for comparison.
    ''' </summary>
    Private Sub ManageChange_Modified(dr As DataRow)
      Dim logData As New AccountChangeLogData

      Dim dtoOldAccount As DTO.Table.BilledAssignmentAccounts.DTOBasic = TransferDataRowToAccountDTO(dr, DataRowVersion.Original)
      logData.OldVersion = TransferDataRowToChangeDTO(dtoOldAccount)
      Dim dtoNewAccount As DTO.Table.BilledAssignmentAccounts.DTOBasic = TransferDataRowToAccountDTO(dr, DataRowVersion.Current)
      logData.NewVersion = TransferDataRowToChangeDTO(dtoNewAccount)
      SaveLogEntry(logData)

      CmdUpdateAccount.Update(dtoNewAccount, dtoOldAccount)
    End Sub

    ''' <summary>
    ''' Copies only the assignment GUID, charge type and billing dates (as review dates) from the
    ''' account DTO, stamps the current time and starts with LogActionType 0.
    ''' </summary>
    Private Function TransferDataRowToChangeDTO(dtoNewAccount As DTO.Table.BilledAssignmentAccounts.DTOBasic) As DTO.Table.BilledAssignmentAccountChange.DTOBasic
      Dim schema As New DTO.Table.BilledAssignmentAccounts.SchemaName
      Dim dtoChange As New DTO.Table.BilledAssignmentAccountChange.DTOBasic
      dtoChange.BilledAssignmentGUID = dtoNewAccount.BilledAssignmentGUID
      dtoChange.ReviewEndDate = dtoNewAccount.BillingEndDate
      dtoChange.ReviewStartDate = dtoNewAccount.BillingStartDate
      dtoChange.ChargeType = dtoNewAccount.ChargeType
      dtoChange.ChangeDate = Date.Now
      dtoChange.LogActionType = 0
      Return dtoChange
    End Function

    ''' <summary>
    ''' Reads every column from the requested row version, so the same method serves Original values
    ''' for deletes and Current values for adds; organization and subscriber GUIDs may be null, the
    ''' other GUIDs are converted to non-nullable values.
    ''' </summary>
    Private Function TransferDataRowToAccountDTO(dr As DataRow, rowVersion As DataRowVersion) As DTO.Table.BilledAssignmentAccounts.DTOBasic
      Dim schema As New DTO.Table.BilledAssignmentAccounts.SchemaName
      Dim dtoNewAccount As New DTO.Table.BilledAssignmentAccounts.DTOBasic
      dtoNewAccount.GUID = dr.Item(schema.FnGUID(False), rowVersion)
      dtoNewAccount.BilledAssignmentGUID = GuidHelper.ObjectToGuid(dr.Item(schema.FnBilledAssignmentGUID(False), rowVersion))
      dtoNewAccount.BillingAccountGUID = GuidHelper.ObjectToGuid(dr.Item(schema.FnBillingAccountGUID(False), rowVersion))
      dtoNewAccount.BillingEndDate = ConvHelper.TryDate(dr.Item(schema.FnBillingEndDate(False), rowVersion))
      dtoNewAccount.BillingStartDate = dr.Item(schema.FnBillingStartDate(False), rowVersion)
      dtoNewAccount.BillingEndDate = ConvHelper.TryDate(dr.Item(schema.FnBillingEndDate(False), rowVersion))
      dtoNewAccount.ChargeType = dr.Item(schema.FnChargeType(False), rowVersion)
      dtoNewAccount.OrganizationGUID = GuidHelper.ObjectToNullableGuid(dr.Item(schema.FnOrganizationGUID(False), rowVersion))
      dtoNewAccount.SiteGUID = GuidHelper.ObjectToGuid(dr.Item(schema.FnSiteGUID(False), rowVersion))
      dtoNewAccount.SubscriberGUID = GuidHelper.ObjectToNullableGuid(dr.Item(schema.FnSubscriberGUID(False), rowVersion))
      Return dtoNewAccount
    End Function

    ''' <summary>
    ''' Chooses the builder by which versions exist: both means update, new only means add, old only
    ''' means delete, neither yields an empty list; the result is then filtered by settings and by
    ''' SplitEntriesByFiscalYear.
    ''' </summary>
    Private Function GetEntriesToSaveByFiscalYear(dtoLog As AccountChangeLogData) As List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)
      Dim lstSave As List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)

      If dtoLog.HasNewVersion AndAlso dtoLog.HasOldVersion Then
        lstSave = GetEntriesToSaveForUpdate(dtoLog)

      ElseIf dtoLog.HasNewVersion Then
        lstSave = GetEntriesToSaveForAdd(dtoLog)

      ElseIf dtoLog.HasOldVersion Then
        lstSave = GetEntriesToSaveForDelete(dtoLog)

      Else
        lstSave = New List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)

      End If

      lstSave = RemoveSaveEntriesNotSupportedInSettings(lstSave)
      lstSave = SplitEntriesByFiscalYear(lstSave)

      Return lstSave
    End Function

    Private Function RemoveSaveEntriesNotSupportedInSettings(lstSave As List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)) As List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)
      ' With dynamic billing on, every entry passes; otherwise entries that
      ' ChangeLogActionTypeHelper counts as billing log action types are removed.
      If Settings.UseDynamicBilling Then
        Return lstSave
      End If
      Dim lstResult As New List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)
      For Each dtoLogChange In lstSave
        If Not IsDTOForBillingLogActionType(dtoLogChange) Then
          lstResult.Add(dtoLogChange)
        End If
      Next
      Return lstResult
    End Function

    Private Function IsDTOForBillingLogActionType(dtoChange As DTO.Table.BilledAssignmentAccountChange.DTOBasic) As Boolean
      Return ChangeLogActionTypeHelper.IsDTOForBillingLogActionType(dtoChange)
    End Function

    ''' <summary>
    ''' Entries counted as billing log action types are left out; each kept entry is changed in
    ''' place and added to a new list.
    ''' </summary>
    Private Function SplitEntriesByFiscalYear(lstOriginal As List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)) As List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)
      Dim lstNew As New List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)
      For Each dtoChange In lstOriginal
        If IsDTOForBillingLogActionType(dtoChange) Then
          Continue For
        End If
        'Set the fiscal year to empty so that the daily log generator picks up the change properly.
        dtoChange.FiscalYear = String.Empty
        lstNew.Add(dtoChange)
      Next
      Return lstNew
    End Function

    Private Sub AddChangeLogRecordIfBillingRangeIsValid(lst As List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic), dtoChange As DTO.Table.BilledAssignmentAccountChange.DTOBasic)
      If dtoChange.ReviewStartDate > dtoChange.ReviewEndDate.Value Then
        Return
      End If
      lst.Add(dtoChange)
    End Sub

    Private Function GetEntriesToSaveForDelete(dtoLog As AccountChangeLogData) As List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)
      Dim lstSave As New List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)
      AddEntryForBillingAndCallUpdate(lstSave, dtoLog.OldVersion)
      Return lstSave
    End Function

    Private Function GetEntriesToSaveForAdd(dtoLog As AccountChangeLogData) As List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)
      Dim lstSave As New List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)
      AddEntryForBillingAndCallUpdate(lstSave, dtoLog.NewVersion)
      Return lstSave
    End Function

    ''' <summary>
    ''' Old version first, then new, so a modify can yield zero, one or two entries depending on
    ''' which versions carry a Billing charge type.
    ''' </summary>
    Private Function GetEntriesToSaveForUpdate(dtoLog As AccountChangeLogData) As List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)
      Dim lstSave As New List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)
      AddEntryForBillingAndCallUpdate(lstSave, dtoLog.OldVersion)
      AddEntryForBillingAndCallUpdate(lstSave, dtoLog.NewVersion)
      Return lstSave
    End Function

    Private Function IsChargeTypeCovered(dtoChargeType As Byte, checkType As DTO.Table.BilledAssignmentAccounts.ChargeType) As Boolean
      Return ChargeTypeHelper.IsChargeTypeCovered(dtoChargeType, checkType)
    End Function

    Private Function DidDateRangeChange(dtoLog As AccountChangeLogData) As Boolean
      If dtoLog.OldVersion.ReviewStartDate <> dtoLog.NewVersion.ReviewStartDate Then
        Return True
      ElseIf Nullable.Compare(dtoLog.OldVersion.ReviewEndDate, dtoLog.NewVersion.ReviewEndDate) <> 0 Then
        Return True
      End If
      Return False
    End Function

    ''' <summary>
    ''' Adds nothing when the charge type does not cover Billing. The entry is a clone, so setting
    ''' LogActionType 1 does not change the DTO held in AccountChangeLogData.
    ''' </summary>
    Private Sub AddEntryForBillingAndCallUpdate(lstSave As List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic), dtoBilling As DTO.Table.BilledAssignmentAccountChange.DTOBasic)

      If Not IsChargeTypeCovered(dtoBilling.ChargeType, DTO.Table.BilledAssignmentAccounts.ChargeType.Billing) Then
        Return
      End If

      Dim newEntry As DTO.Table.BilledAssignmentAccountChange.DTOBasic = dtoBilling.Clone
      newEntry.LogActionType = 1

      lstSave.Add(newEntry)
    End Sub

    ''' <summary>
    ''' Each entry gets a new GUID just before insert; if every entry was filtered out, nothing is
    ''' written for this change.
    ''' </summary>
    Private Sub SaveLogEntry(dtoLog As AccountChangeLogData)
      Dim lstSave As List(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)

      lstSave = GetEntriesToSaveByFiscalYear(dtoLog)
      For Each newEntry In lstSave
        newEntry.GUID = Guid.NewGuid
        CmdInsertLogEntry.Insert(newEntry)
      Next

    End Sub

#End Region

#Region " Data Commands "

    Private CmdInsertLogEntry As StandardInsert(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)
    Private CmdDeleteAccount As StandardDeleteSingle(Of DTO.Table.BilledAssignmentAccounts.DTOBasic)
    Private CmdUpdateAccount As StandardUpdate(Of DTO.Table.BilledAssignmentAccounts.DTOBasic)
    Private CmdInsertAccount As StandardInsert(Of DTO.Table.BilledAssignmentAccounts.DTOBasic)

    ''' <summary>
    ''' Must run before any command executes; DoSaveChanges calls it right after opening the
    ''' connection.
    ''' </summary>
    Private Sub LinkConnection(cnx As IConnectionManager)
      CmdInsertLogEntry.ConnectionManager = cnx
      CmdDeleteAccount.ConnectionManager = cnx
      CmdUpdateAccount.ConnectionManager = cnx
      CmdInsertAccount.ConnectionManager = cnx
    End Sub

    ''' <summary>
    ''' Called once from the constructor; the commands have no connection until LinkConnection sets
    ''' one.
    ''' </summary>
    Private Sub InitCommands()
      CmdInsertLogEntry = New StandardInsert(Of DTO.Table.BilledAssignmentAccountChange.DTOBasic)
      CmdDeleteAccount = New StandardDeleteSingle(Of DTO.Table.BilledAssignmentAccounts.DTOBasic)
      CmdUpdateAccount = New StandardUpdate(Of DTO.Table.BilledAssignmentAccounts.DTOBasic)
      CmdInsertAccount = New StandardInsert(Of DTO.Table.BilledAssignmentAccounts.DTOBasic)
    End Sub

    ''' <summary>
    ''' Each command is disposed and then cleared, so the helper cannot run a disposed command.
    ''' </summary>
    Private Sub DisposeCommands()
      ObjectHelper.DisposeExistingObject(CmdInsertLogEntry)
      CmdInsertLogEntry = Nothing
      ObjectHelper.DisposeExistingObject(CmdDeleteAccount)
      CmdDeleteAccount = Nothing
      ObjectHelper.DisposeExistingObject(CmdUpdateAccount)
      CmdUpdateAccount = Nothing
      ObjectHelper.DisposeExistingObject(CmdInsertAccount)
      CmdInsertAccount = Nothing
    End Sub

#End Region

#Region " Disposal "

    ''' <summary>
    ''' Called through DisposableBase when the Using blocks end; it frees the four data commands.
    ''' </summary>
    Protected Overrides Sub DoDispose()
      DisposeCommands()
    End Sub

#End Region

  End Class
End Namespace
