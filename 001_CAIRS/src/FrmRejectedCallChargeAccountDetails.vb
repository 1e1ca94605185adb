' Edits the billed assignment behind a rejected call charge's directory number and account, and
' shows the related imported call charges, sets and cell phones in three grids. The caller stores
' parameters through UpdateExtensionDetailInfo and then calls LoadDetails. An empty record GUID
' sends the load to cntCallAccounts, whose Before/AfterLoadCallAccounts events supply the
' directory number and return the billed assignment GUID that is then loaded. After a record
' loads, LoadDetails_AfterLoad records the customer code and starts the three grid loads
' asynchronously. On save, account changes are written, then either a customer-code sync process
' runs first and its completion triggers the call-record update, or the update runs at once.
Imports Unique.CAIRS.Common.Schema.View
Imports CAIRS.ControlUtilities.Generic
Imports Unique.Utilities
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Schema.Common
Imports Unique.CAIRS.Common.Schema

Public Class FrmRejectedCallChargeAccountDetails
    Inherits FrmGenericEditDetails

#Region "Inner fields"
    ''' <summary>
    ''' Taken from the first entry returned by the account control; Guid.Empty here means no billed
    ''' assignment was found.
    ''' </summary>
    Private m_billedAssnGuid As Guid
    ''' <summary>
    ''' Every loader and BeforeLoadCallAccounts reads these parameters, so they must be assigned
    ''' before any load starts.
    ''' </summary>
    Private m_params As FrmRejectedCallChargeAccountMain.Params

#End Region

#Region "Constructor"
    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.ConfiguredItemByAccount, Nothing, False)
        InitializeComponent()
        ' Points the base detail control at amcBilledAssn, the same control GetCurrentCustomerCode
        ' reads and the one that receives a load exception.
        Me.amcDetails = Me.amcBilledAssn
        Me.FormLayoutVersion = 1
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1
    End Sub
#End Region

#Region "Load Billing Extension Detail Info"
    ''' <summary>
    ''' Only stores the parameters; nothing is reloaded until LoadDetails is called.
    ''' </summary>
    Friend Sub UpdateExtensionDetailInfo(ByVal p_params As FrmRejectedCallChargeAccountMain.Params)
        m_params = p_params
    End Sub

    Public Overrides Function LoadDetails(ByVal detailRecordGuid As System.Guid, ByVal parentSearchGuid As System.Guid) As Boolean

        'We don't want to go in LoadDetails when it's add new transaction
        'For Load existing data, we need to proceed on LoadDetails
        If detailRecordGuid = Guid.Empty Then
            ' The record GUID is still unknown here; cntCallAccounts_AfterLoadCallAccounts finds
            ' it and loads the record afterwards.
            Return cntCallAccounts.LoadData(detailRecordGuid)
        End If

        Return MyBase.LoadDetails(detailRecordGuid, parentSearchGuid)
    End Function
#End Region
#Region "Call Charges"
    Private WithEvents m_treeCalls As UniqueGridTreeController

    Private Sub LoadCalls()

        Dim vcharge As New VendorInvoiceCallChargeDetailUnbilled
        Dim DirectoryNumberFieldname As String = vcharge.Fn(VendorInvoiceImportedChargeDetailAll.Fields.Item_Number_or_Name, False)
        Dim AccountGuidFieldname As String = vcharge.Fn(VendorInvoiceImportedChargeDetailAll.Fields.DialedDirectoryNumberAccountGUID, False)

        Dim actions As UniqueActionSet

        ' Only the invoice path builds an action set; without an invoice GUID the method throws
        ' before the existing grid controller is replaced.
        If m_params.InvoiceGUID.HasValue() Then
            actions = New UniqueActionSet("VendorInvoice.LIST.ImportedCallChargeDetailSingleInvoice", Nothing, Nothing, Nothing, Nothing, "Related Imported Charges")
        Else
            Throw New NotImplementedException
        End If

        ' The old controller is disposed before reassignment; assigning the WithEvents field moves
        ' the Handles wiring to the new controller.
        ObjectHelper.DisposeExistingObject(m_treeCalls)
        m_treeCalls = New UniqueGridTreeController(Me.grdCalls.UltraGrid, actions)

        Dim searchGroup As New Search.Group(Search.SearchOperator.And)
        searchGroup.AddItemToSearch(New Search.Item(DirectoryNumberFieldname, "=", m_params.DirectoryNumber, DbType.String, "", Search.SimpleSqlFunctionType.None))

        ' An empty account GUID matches rows whose account is null, e.g. params with
        ' DirectoryNumber "5551234" and Guid.Empty give "number = 5551234 AND account IS NULL".
        If m_params.AccountGUID = Guid.Empty Then
            searchGroup.AddItemToSearch(Search.Item.NewIsNullSearch(AccountGuidFieldname, True))
        Else
            searchGroup.AddItemToSearch(New Search.Item(AccountGuidFieldname, "=", m_params.AccountGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
        End If

        Dim states As New List(Of UniqueModelStateItem)
        If (m_params.InvoiceGUID.HasValue()) Then
            ' The invoice GUID goes to the list action under the "GUID" key, with the search group
            ' added next under its own key.
            states.Add(UniqueModelStateItem.CreateForConstant("GUID", m_params.InvoiceGUID.Value))
        ElseIf (m_params.BillingPeriodGUID.HasValue()) Then
            states.Add(UniqueModelStateItem.CreateForConstant("GUID", m_params.BillingPeriodGUID.Value))
        Else
            Throw New ApplicationException("Required parameter is missing.  Either invoice or billing period reference must be provided.")
        End If
        states.Add(New UniqueModelStateItem("SearchController_SearchGroup", searchGroup, DbType.Object, False))

        ' Returns immediately; results arrive through AfterDataLoaded or LoadDataFailed below.
        Me.m_treeCalls.LoadDataAsync(states)
    End Sub

    Private Sub m_treeCalls_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeCalls.AfterDataLoaded
        ' Search options are bound to the controller only after data arrives and are hidden again
        ' if the load fails.
        Me.srchCalls.ShowSearchOptions = True
        Me.srchCalls.InitControl(Me.m_treeCalls, False)
    End Sub

    Private Sub m_treeCalls_LoadDataFailed(ByVal sender As Object, ByVal e As UniqueGridTreeController.ErrorEventArgs) Handles m_treeCalls.LoadDataFailed
        Me.srchCalls.ShowSearchOptions = False
    End Sub

#End Region
#Region "Sets"
    Private WithEvents m_treeSets As UniqueGridTreeController
    ''' <summary>
    ''' Blocks a second LoadSets while one is pending; only the two m_treeSets completion handlers
    ''' reset it.
    ''' </summary>
    Private m_loadingSets As Boolean
    Public Sub LoadSets()
        If m_loadingSets Then Return
        m_loadingSets = True
        ObjectHelper.DisposeExistingObject(Me.m_treeSets)
        Me.m_treeSets = Nothing

        Dim mgr As New Unique.CAIRS.Common.Actions.SetManagement
        Me.m_treeSets = New UniqueGridTreeController(Me.grdSets.UltraGrid, New UniqueActionSet(mgr.ListKey, Nothing, Nothing, Nothing, Nothing, Nothing))

        Dim vset As New SetManagementList
        Dim lvpn As String = vset.Fn(SetManagementList.Fields.Number, False)
        Dim searchGroup As New Search.Group(Search.SearchOperator.And)

        ' Sets are matched on their Number field against the same directory number used for the
        ' call charges.
        searchGroup.AddItemToSearch(New Search.Item(lvpn, "=", m_params.DirectoryNumber, DbType.String, "", Search.SimpleSqlFunctionType.None))

        Dim states As New List(Of UniqueModelStateItem)
        states.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", searchGroup))

        Me.m_treeSets.LoadDataAsync(states)

    End Sub

    Private Sub m_treeSets_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeSets.AfterDataLoaded
        Me.srchSets.ShowSearchOptions = True
        Me.srchSets.InitControl(Me.m_treeSets, False)
        m_loadingSets = False
    End Sub

    Private Sub m_treeSets_LoadDataFailed(ByVal sender As Object, ByVal e As UniqueGridTreeController.ErrorEventArgs) Handles m_treeSets.LoadDataFailed
        Me.srchSets.ShowSearchOptions = False
        m_loadingSets = False
    End Sub

    Private Sub m_treeSets_DoubleClickRow(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeSets.DoubleClickRow
        ' Opens the set record for the double-clicked row.
        Dim helper As New FrmSetManagementList.EditRecordHelper(e.RowManager.RelatedGridRow)
        helper.ShowSetRecordFromSettings(Nothing)
    End Sub

#End Region
#Region "Cell Phone"
    Private WithEvents m_treeCellPhones As UniqueGridTreeController
    Private Sub LoadCellPhones()
        ObjectHelper.DisposeExistingObject(Me.m_treeCellPhones)
        Me.m_treeCellPhones = Nothing
        Dim mgr As New Unique.CAIRS.Common.Actions.CellPhone
        Me.m_treeCellPhones = New UniqueGridTreeController(Me.grdCellPhones.UltraGrid, New UniqueActionSet(mgr.ListKey, Nothing, Nothing, Nothing, Nothing, Nothing))
        Dim lst As Unique.DTO.View.CellPhoneList.SchemaName = mgr.DisplayList
        ' Cell phones are matched by telephone number equal to the directory number.
        Dim telfn As String = lst.FnTelephoneNumber(False)
        Dim searchGroup As New Search.Group(Search.SearchOperator.And)
        searchGroup.AddItemToSearch(New Search.Item(telfn, "=", m_params.DirectoryNumber, DbType.String, "", Search.SimpleSqlFunctionType.None))

        Dim states As New List(Of UniqueModelStateItem)
        states.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", searchGroup))
        Me.m_treeCellPhones.LoadDataAsync(states)
    End Sub

    Private Sub m_treeCellPhones_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeCellPhones.AfterDataLoaded
        Me.srchCellPhones.ShowSearchOptions = True
        Me.srchCellPhones.InitControl(Me.m_treeCellPhones, False)
    End Sub

    Private Sub m_treeCellPhones_LoadDataFailed(ByVal sender As Object, ByVal e As UniqueGridTreeController.ErrorEventArgs) Handles m_treeCellPhones.LoadDataFailed
        Me.srchCellPhones.ShowSearchOptions = False
    End Sub

    Private Sub m_treeCellPhones_DoubleClickRow(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeCellPhones.DoubleClickRow
        ' Reads the row's "GUID" column and opens the cell phone main form on that record.
        Dim cellPhoneGuid As Guid = GuidHelper.ObjectToGuid(e.RowManager("GUID"))
        Dim frmCellMain As New CAIRS.FrmCellPhoneMain(Nothing, 0L, Nothing)
        frmCellMain.ShowForm(cellPhoneGuid)
    End Sub
#End Region

#Region "Account"
    ''' <summary>
    ''' Uses only the first entry enumerated from NumbersLoaded. If the collection is empty or that
    ''' entry carries an empty GUID, the billed assignment control gets an exception instead of a
    ''' load.
    ''' </summary>
    Private Sub cntCallAccounts_AfterLoadCallAccounts(ByVal sender As Object, ByVal e As AfterLoadCallAccountsEventArgs) Handles cntCallAccounts.AfterLoadCallAccounts
        m_billedAssnGuid = Guid.Empty
        For Each entry As System.Collections.Generic.KeyValuePair(Of String, CalledNumberDirectoryInfo) In e.NumbersLoaded
            m_billedAssnGuid = entry.Value.BilledAssignmentGuid
            Exit For
        Next
        If m_billedAssnGuid = Guid.Empty Then
            amcBilledAssn.LoadException = New UniqueException("Billed assignment reference failed to load.")
        Else
            LoadDetails(m_billedAssnGuid)
        End If
    End Sub

    Private Sub cntCallAccounts_BeforeLoadCallAccounts(ByVal sender As Object, ByVal e As BeforeLoadCallAccountsEventArgs) Handles cntCallAccounts.BeforeLoadCallAccounts
        ' Asks the account control to load exactly one number, the parameter's directory number,
        ' flagged as the primary listing.
        e.LstNumbersToLoad.Add(New CalledNumberAppearanceInfo() With {.DirectoryNumber = m_params.DirectoryNumber, .IsPrimaryListing = True})
    End Sub
    ''' <summary>
    ''' Returns True when there is nothing to save, and False only when SaveData fails.
    ''' </summary>
    Private Function SaveAccountManagement() As Boolean

        If Not cntCallAccounts.HasChanges Then Return True

        If Not cntCallAccounts.SaveData Then Return False
        Return True
    End Function

#End Region
#Region "Add Transactions"

    ''' <summary>
    ''' Shared, so it can run from the monitor callback; any transfer failure is rethrown with the
    ''' original as inner exception.
    ''' </summary>
    Private Shared Sub UpdateCallRecordByUsingCES()
        Dim CESModelState As New ModelState("ActiveCalls.UPDATE.UpdateDirectory.CallRecordsByCES")
        Try
            WinController.TransferControl(CESModelState)
        Catch ex As Exception
            Throw New Exception("Failed to Update Call Record by using CES: ", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: a failed base save or account save returns False and skips both the sync and
    ''' the call-record update. When a sync is started, the update waits for its completion instead
    ''' of running here.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If Not MyBase.SaveDetails_AfterSave() Then Return False

        If Not SaveAccountManagement() Then Return False

        If Not SyncAccountingEntries() Then
            UpdateCallRecordByUsingCES()
        End If

        Return True
    End Function


#End Region


#Region "Sync Accounts between Customer Code and Call Assignments"

    ''' <summary>
    ''' Unsaved account changes count as form changes even when the billed assignment itself is
    ''' unchanged.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If MyBase.HasChanges Then Return True
            If cntCallAccounts.HasChanges Then Return True
            Return False
        End Get
    End Property

    Private m_originalCustomerCodeGuid As Guid
    Private Property OriginalCustomerCodeGuid() As Guid
        Get
            Return m_originalCustomerCodeGuid
        End Get
        Set(ByVal value As Guid)
            m_originalCustomerCodeGuid = value
        End Set
    End Property

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
        ' Captured after the base load so HasCustomerCodeChange compares against the loaded value
        ' rather than an edited one.
        OriginalCustomerCodeGuid = GetCurrentCustomerCode()
        LoadCalls()
        LoadSets()
        LoadCellPhones()
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    ''' <summary>
    ''' Original A and current B give True; a current value of Guid.Empty gives False even if the
    ''' original was set, so clearing the code never starts a sync.
    ''' </summary>
    Private Function HasCustomerCodeChange() As Boolean
        Dim custcodeguid As Guid = GetCurrentCustomerCode()
        If custcodeguid = Guid.Empty Then Return False
        If custcodeguid = Me.OriginalCustomerCodeGuid Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Reads CustomerCodeGUID from amcBilledAssn and converts it with ObjectToGuid.
    ''' </summary>
    Private Function GetCurrentCustomerCode() As Guid
        Return GuidHelper.ObjectToGuid(Me.amcBilledAssn.CurrentFieldValue(Unique.CAIRS.Common.Schema.BilledAssignment.Fields.CustomerCodeGUID.ToString, True, False, False))
    End Function

    ''' <summary>
    ''' Shared across all instances of this form, so starting a sync in one form stops the monitor
    ''' started by another.
    ''' </summary>
    Private Shared SyncAccountMonitor As UICore.SingleServiceMonitor
    Private Function SyncAccountingEntries() As Boolean
        ' Returning False tells SaveDetails_AfterSave to run the call-record update immediately.
        If Not HasCustomerCodeChange() Then Return False

        Dim customercodeguid As Guid = GetCurrentCustomerCode()
        Dim monitor As New UICore.SingleServiceMonitor
        ' The handler is attached before the process starts, so a quick completion is not missed.
        AddHandler monitor.MonitoringComplete, AddressOf Me.SyncAccountMonitor_MonitoringComplete
        monitor.AddModelStateItem(UniqueModelStateItem.CreateForConstant("GUID", customercodeguid))
        monitor.StartAndMonitorCESProcess("ConfiguredItemByAccount.UPDATE.SyncCustomerCodeAccounts", "Sync Accounts to Customer Code")
        ' The previous monitor is detached and stopped only after the new one has started, and the
        ' field then holds the newest monitor.
        If Not SyncAccountMonitor Is Nothing Then
            RemoveHandler SyncAccountMonitor.MonitoringComplete, AddressOf SyncAccountMonitor_MonitoringComplete
            SyncAccountMonitor.StopMonitoring()
        End If
        SyncAccountMonitor = monitor
        Return True
    End Function

    ''' <summary>
    ''' Detaches from and clears the shared monitor, then runs the call-record update that
    ''' SaveDetails_AfterSave deferred.
    ''' </summary>
    Private Sub SyncAccountMonitor_MonitoringComplete(ByVal sender As Object, ByVal e As UICore.MonitoringCompleteEventArgs)
        RemoveHandler SyncAccountMonitor.MonitoringComplete, AddressOf Me.SyncAccountMonitor_MonitoringComplete
        SyncAccountMonitor = Nothing

        UpdateCallRecordByUsingCES()
    End Sub
#End Region


End Class
