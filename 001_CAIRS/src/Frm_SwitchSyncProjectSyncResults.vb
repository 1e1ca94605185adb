' Shows the results of a switch sync project in four grids: in-sync, out-of-sync, unable-to-sync
' and not-in-switch records. Each grid is loaded by its own tree controller, filtered by the
' detail record GUID and a processing state. SyncAction picks the back-end action string for every
' call, so it must be set before LoadDetails. Each time a controller finishes loading data or a
' data block, it is queued, and a single BackgroundWorker adds Guid drop-down lookup tables for
' one controller at a time. The sync buttons mark records, start PerformSync, and start a thread
' that polls status counts every minute, keeping the grids disabled while a sync is reported.
Imports Unique.DTO.Table.SwitchSyncProject
Imports Unique.Utilities
Imports Unique.CoreBase
Imports System.ComponentModel
Imports System.Threading
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.Root
Imports Unique.Utilities.Search
Imports Unique.Utilities.Generic
Imports System.DBNull
Imports System.InvalidOperationException
Imports Unique.CAIRS.Common.Display
Imports System.Text.RegularExpressions
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.DAO
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports System.Data.DbType
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.CAIRS.Common.Schema.SwitchSyncProject
Imports Unique.Snare.Navigation.UIDefinition
Imports Microsoft.SqlServer.MessageBox

Public Class Frm_SwitchSyncProjectSyncResults
    Inherits CAIRSDetailsFormBase
    Implements IStandardReadOnlyDataForm

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Default constructor: m_singleSyncProject stays False, so SetInputRecordText leaves the
    ''' single-record buttons and text boxes enabled.
    ''' </summary>
    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitForm()
    End Sub

    ''' <summary>
    ''' When the flag is True, SetInputRecordText later disables the single-record controls. The
    ''' parameter is only read, so ByRef has no effect on the caller.
    ''' </summary>
    Public Sub New(ByRef singleSyncProject As Boolean)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_singleSyncProject = singleSyncProject
        ' The flag is stored before InitForm. It is first read when LoadDetails calls
        ' SetInputRecordText.
        InitForm()
    End Sub

#End Region

#Region "Properties/Variables"

    ''' <summary>The display option of the window that shows this form (its ribbon's FormDisplayOptions).</summary>
    Public Property FormDisplayOption As Long

    ''' <summary>
    ''' The setter also writes the text into the status strip's "Warning" panel, so the strip and
    ''' the stored value change together. The getter returns only the stored text.
    ''' </summary>
    Public Property WarningMessage As String
        Get
            Return m_warningMessage
        End Get
        Set(value As String)
            m_warningMessage = value
            UpdateStatusPanelText("Warning", value)
        End Set
    End Property

    ''' <summary>
    ''' One controller per grid. Each LoadDetails disposes and recreates all four, and
    ''' CreateTreeController wires each new one into the drop-down loading queue.
    ''' </summary>
    Private WithEvents m_inSyncRecords As UniqueGridTreeController
    Private WithEvents m_outOfSyncRecords As UniqueGridTreeController
    Private WithEvents m_unableToSyncRecords As UniqueGridTreeController
    Private WithEvents m_notInSwitchRecords As UniqueGridTreeController

    Private m_Batch_Import_Limit As Integer
    ''' <summary>
    ''' Parent switch record from LoadDetails. It is sent as "SwitchGUID" with every PerformSync
    ''' request and reused by LoadData and the sync handlers' reloads.
    ''' </summary>
    Private m_switchGuid As Guid
    Private m_singleSyncProject As Boolean
    ''' <summary>
    ''' A single worker adds drop-down lookup tables for one queued controller at a time. It
    ''' supports cancellation so FormClosing can stop it.
    ''' </summary>
    Private WithEvents DropDownLoaderBackGroundWorker As New BackgroundWorker
    Private m_resultDs As DataSet
    Private m_warningMessage As String
    ''' <summary>
    ''' Controllers waiting for drop-down loading, in the order their load events fired. The same
    ''' controller can be queued several times, once per event.
    ''' </summary>
    Private m_queueLoaded As Queue(Of UniqueGridTreeController)
    ''' <summary>
    ''' Detail record GUID used to filter every grid load, status count request and sync request.
    ''' </summary>
    Private m_detailRecordValue As Guid
    ''' <summary>
    ''' True while a sync is believed running. It keeps the polling loop alive and keeps grids
    ''' disabled after drop-down loading. It is read and written from the UI thread, the polling
    ''' thread and the FinishedSync callback.
    ''' </summary>
    Private m_syncing As Boolean = False
    ''' <summary>
    ''' Polling thread from the latest UpdateStatusDuringSyncAsync call. Each call replaces this
    ''' reference with a new thread.
    ''' </summary>
    Private m_syncThread As Thread
    Private m_syncUpdateAction As String

    ''' <summary>
    ''' Lets SetGridEnable re-invoke itself on the UI thread when the polling thread calls it.
    ''' </summary>
    Private Delegate Sub SetGridEnableHandler(ByVal grid As GridControl, ByVal enable As Boolean)

#End Region

#Region " INIT "

    ''' <summary>
    ''' Must run after InitializeComponent because InitDockingSupport reads the designer-created
    ''' UltraDockManager1. The queue exists before any controller can raise a load event.
    ''' </summary>
    Private Sub InitForm()
        m_queueLoaded = New Queue(Of UniqueGridTreeController)
        DropDownLoaderBackGroundWorker.WorkerReportsProgress = True
        DropDownLoaderBackGroundWorker.WorkerSupportsCancellation = True
        InitDockingSupport()
    End Sub

    ''' <summary>
    ''' Hands the base form the dock manager and layout version it uses for this form's docking
    ''' layout.
    ''' </summary>
    Private Sub InitDockingSupport()
        FormLayoutVersion = 1
        FormLayoutUltraDockManager = UltraDockManager1
    End Sub

    ''' <summary>
    ''' Every grid uses the same list action from SyncAction, so an unhandled SyncAction throws
    ''' InvalidOperationException here. Both load events route the controller into the drop-down
    ''' queue.
    ''' </summary>
    Private Function CreateTreeController(ByVal grd As GridControl) As UniqueGridTreeController
        Dim actionSet As New UniqueActionSet(GetReportResultsAction(), Nothing, Nothing, Nothing, Nothing, Nothing)
        Dim treeController As New UniqueGridTreeController(grd.uGrid, actionSet)
        AddHandler treeController.AfterDataLoaded, AddressOf TreeController_AfterDataLoaded
        AddHandler treeController.AfterDataBlockLoaded, AddressOf TreeController_AfterDataBlockLoaded
        Return treeController
    End Function

    ''' <summary>
    ''' Runs when a controller's full load finishes. The controller is queued, then the worker is
    ''' started if it is idle.
    ''' </summary>
    Private Sub TreeController_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs)
        Dim c As UniqueGridTreeController = TryCast(sender, UniqueGridTreeController)

        If (c Is Nothing) Then Return

        ' The handler is removed after its first call, so this controller is not queued again
        ' through this event. AfterDataBlockLoaded keeps queuing it for later blocks.
        RemoveHandler c.AfterDataLoaded, AddressOf TreeController_AfterDataLoaded

        m_queueLoaded.Enqueue(c)
        ProcessLoadDropdownsAsync()
    End Sub

    ''' <summary>
    ''' Starts drop-down work for the next queued controller only when the worker is idle.
    ''' RunWorkerCompleted calls back here, so the queue drains one controller at a time. Example:
    ''' if the in-sync and out-of-sync grids finish together, the first starts the worker and the
    ''' second waits for the first to complete.
    ''' </summary>
    Private Sub ProcessLoadDropdownsAsync()
        If Me.IsDisposed Then
            Return
        End If

        If (Not m_queueLoaded.Any()) Then
            Return
        End If

        ' The controller stays queued. The completion handler will call this method again and pick
        ' it up.
        If (DropDownLoaderBackGroundWorker.IsBusy) Then
            Return
        End If

        Dim c As UniqueGridTreeController = m_queueLoaded.Dequeue

        ' A controller disposed by a newer LoadDetails is dropped. The method recurses until it
        ' finds a live controller or the queue is empty.
        If (c.IsDisposed) Then
            ProcessLoadDropdownsAsync()
            Return
        End If

        DropDownLoaderBackGroundWorker.RunWorkerAsync(c)
    End Sub

    ''' <summary>
    ''' The old controller is disposed before the new one is created, so repeated LoadDetails calls
    ''' never leave two controllers on one grid. The filter pairs the detail GUID with the Complete
    ''' processing state.
    ''' </summary>
    Private Sub LoadInSyncRecords(ByVal detailRecordGuid As Guid)
        Call ObjectHelper.DisposeExistingObject(m_inSyncRecords)
        m_inSyncRecords = CreateTreeController(inSyncGrid)
        Dim lstItems As New List(Of UniqueModelStateItem)
        lstItems.Add(New UniqueModelStateItem("GUID", detailRecordGuid, DbType.Guid, False))
        lstItems.Add(New UniqueModelStateItem(SwitchSyncCommonFields.Processing_State.ToString(), SyncRecordProcessingState.Complete, DbType.Int32, False))
        m_inSyncRecords.LoadDataAsync(lstItems)
    End Sub

    ''' <summary>
    ''' Out-of-sync records use the Waiting_Evaluation state. The not-in-switch grid uses the same
    ''' state, so only its extra NotInSwitchRecords item tells the two requests apart.
    ''' </summary>
    Private Sub LoadOutOfSyncRecords(ByVal detailRecordGuid As Guid)
        Call ObjectHelper.DisposeExistingObject(m_outOfSyncRecords)
        m_outOfSyncRecords = CreateTreeController(outOfSyncGrid)
        Dim lstItems As New List(Of UniqueModelStateItem)
        lstItems.Add(New UniqueModelStateItem("GUID", detailRecordGuid, DbType.Guid, False))
        lstItems.Add(New UniqueModelStateItem(SwitchSyncCommonFields.Processing_State.ToString(), SyncRecordProcessingState.Waiting_Evaluation, DbType.Int32, False))
        m_outOfSyncRecords.LoadDataAsync(lstItems)
    End Sub

    ''' <summary>
    ''' Unable-to-sync records are those in the Error_Preventing_Completion state for this detail
    ''' record.
    ''' </summary>
    Private Sub LoadUnableToSyncRecords(ByVal detailRecordGuid As Guid)
        Call ObjectHelper.DisposeExistingObject(m_unableToSyncRecords)
        m_unableToSyncRecords = CreateTreeController(unableToSyncGrid)
        Dim lstItems As New List(Of UniqueModelStateItem)
        lstItems.Add(New UniqueModelStateItem("GUID", detailRecordGuid, DbType.Guid, False))
        lstItems.Add(New UniqueModelStateItem(SwitchSyncCommonFields.Processing_State.ToString(), SyncRecordProcessingState.Error_Preventing_Completion, DbType.Int32, False))
        m_unableToSyncRecords.LoadDataAsync(lstItems)
    End Sub

    ''' <summary>
    ''' Same GUID and state as the out-of-sync load, plus NotInSwitchRecords = True.
    ''' </summary>
    Private Sub LoadNotInSwitchSyncRecords(ByVal detailRecordGuid As Guid)
        Call ObjectHelper.DisposeExistingObject(m_notInSwitchRecords)
        m_notInSwitchRecords = CreateTreeController(notInSwitchGrid)
        Dim lstItems As New List(Of UniqueModelStateItem)
        lstItems.Add(New UniqueModelStateItem("GUID", detailRecordGuid, DbType.Guid, False))
        lstItems.Add(New UniqueModelStateItem(SwitchSyncCommonFields.Processing_State.ToString(), SyncRecordProcessingState.Waiting_Evaluation, DbType.Int32, False))
        lstItems.Add(New UniqueModelStateItem("NotInSwitchRecords", True, DbType.Boolean, False))
        m_notInSwitchRecords.LoadDataAsync(lstItems)
    End Sub

#End Region

#Region "Implementations"
    ''' <summary>
    ''' The order matters. SetInputRecordText throws for an unhandled SyncAction before any load
    ''' starts. SetStatusStrip may disable the grids and start polling. The four grid loads are only
    ''' started, so True means the requests were issued, not that data has arrived.
    ''' </summary>
    Public Function LoadDetails(detailRecordGuid As Guid, parentRecord As Guid) As Boolean

        ' Stored so LoadData, the sync handlers and the polling thread can reuse them.
        m_switchGuid = parentRecord
        m_detailRecordValue = detailRecordGuid

        SetInputRecordText()

        SetStatusStrip(detailRecordGuid)

        LoadInSyncRecords(detailRecordGuid)
        LoadOutOfSyncRecords(detailRecordGuid)
        LoadUnableToSyncRecords(detailRecordGuid)
        LoadNotInSwitchSyncRecords(detailRecordGuid)

        Return True
    End Function

    ''' <summary>
    ''' Reloads for a new detail record but keeps the parent switch stored by the last LoadDetails
    ''' call.
    ''' </summary>
    Private Function LoadData(recordGuid As Guid) As Boolean Implements IStandardReadOnlyDataForm.LoadData

        Return LoadDetails(recordGuid, m_switchGuid)

    End Function

#End Region

#Region "Sort Out of Sync"

    ''' <summary>
    ''' Sets the grids directly, with no Invoke, so callers must be on the UI thread. SetGridEnable
    ''' is the marshalled form used while polling.
    ''' </summary>
    Public Sub SetGridEnabled(ByVal enable As Boolean)
        outOfSyncGrid.Enabled = enable
        inSyncGrid.Enabled = enable
        unableToSyncGrid.Enabled = enable
        notInSwitchGrid.Enabled = enable
    End Sub

    Private Delegate Sub set_stbFormStatusVisibilityHandler(ByVal visible As Boolean)
    ''' <summary>
    ''' SetStatusStrip also runs on the polling thread, so this re-invokes itself on the UI thread
    ''' when needed.
    ''' </summary>
    Private Sub set_stbFormStatusVisibility(ByVal visible As Boolean)
        If (stbFormStatus.InvokeRequired) Then
            Dim d As New set_stbFormStatusVisibilityHandler(AddressOf set_stbFormStatusVisibility)
            Invoke(d, New Object() {visible})
        Else
            stbFormStatus.Visible = visible
        End If
    End Sub

    Private Delegate Sub set_stbFormStatusTextHandler(ByVal text As String)
    ''' <summary>
    ''' Same marshalling pattern as set_stbFormStatusVisibility. The counts message goes into the
    ''' "Counts" panel.
    ''' </summary>
    Private Sub set_stbFormStatusText(ByVal text As String)
        If (stbFormStatus.InvokeRequired) Then
            Dim d As New set_stbFormStatusTextHandler(AddressOf set_stbFormStatusText)
            Invoke(d, New Object() {text})
        Else
            UpdateStatusPanelText("Counts", text)
        End If
    End Sub

    ''' <summary>
    ''' Marshals through the string delegate declared for set_stbFormStatusText, since the
    ''' signatures match.
    ''' </summary>
    Private Sub AppendStatusNote(ByVal note As String)
        If (stbFormStatus.InvokeRequired) Then
            Invoke(New set_stbFormStatusTextHandler(AddressOf AppendStatusNote), New Object() {note})
        ElseIf (Not stbFormStatus.Text.Contains(note)) Then
            stbFormStatus.Text &= note
        End If
    End Sub

    ''' <summary>
    ''' Fetches the status counts and shows ReturnMessage. If ReturnValue is True, a sync is
    ''' reported running: the grids are disabled and a poller starts if none is flagged. If False,
    ''' the grids are enabled and m_syncing is cleared, which ends the polling loop. It runs on the
    ''' UI thread from LoadDetails and on the polling thread from UpdateStatusDuringSync.
    ''' </summary>
    Private Sub SetStatusStrip(detailRecordGuid As Guid)
        set_stbFormStatusVisibility(True)
        '===============================================================================
        '  Create a new ModelState object to transfer objects between the UI and business.
        '===============================================================================
        Dim mstGetCount As New ModelState(GetStatusCountsAction())
        mstGetCount.HashTable("GUID") = detailRecordGuid

        'return the count of the out of sync records
        Try
            ' On failure it shows a message and returns without changing grid state or m_syncing,
            ' so a running poller tries again after its next sleep.
            WinController.TransferControl(mstGetCount)
        Catch ex As Exception
            DisplayMessage.Show("Unable to load the status counts")
            Return
        End Try
        Try
            ' Invoke can throw InvalidOperationException when the form's handle is gone. Ignoring
            ' it lets the ReturnValue check below still run.
            set_stbFormStatusText(Convert.ToString(mstGetCount.HashTable("ReturnMessage")))
        Catch ioe As InvalidOperationException

        End Try

        ' CBool of a missing entry (Nothing) is False, so no ReturnValue is treated as no sync
        ' running.
        If (CBool(mstGetCount.HashTable("ReturnValue"))) Then
            SetGridEnable(outOfSyncGrid, False)
            SetGridEnable(inSyncGrid, False)
            SetGridEnable(unableToSyncGrid, False)
            SetGridEnable(notInSwitchGrid, False)
            '======================================================================================
            'Sync in Progress Message
            '======================================================================================
            Try
                ' This write is marshalled through Invoke and adds the note only once. The Try keeps
                ' a closed form from skipping the polling logic below.
                AppendStatusNote(Space(5) & ":" & Space(5) & "Currently Processing...(If the status has not been updated for a long period of time, click Sync All Records again.)")
            Catch ioe As InvalidOperationException

            End Try
            ' A poller starts only if none is flagged running and no sync has finished in this
            ' form instance. Once m_TrueSyncFinished is set by FinishedSync or FormClosing, this
            ' branch starts no more pollers.
            If (Not (m_syncing) AndAlso Not (m_TrueSyncFinished)) Then
                m_syncing = True
                UpdateStatusDuringSyncAsync()
            End If
        Else
            ' Clearing m_syncing here is what makes UpdateStatusDuringSync leave its loop.
            SetGridEnable(outOfSyncGrid, True)
            SetGridEnable(inSyncGrid, True)
            SetGridEnable(unableToSyncGrid, True)
            SetGridEnable(notInSwitchGrid, True)

            m_syncing = False
        End If
    End Sub

    ''' <summary>
    ''' Re-invokes itself through SetGridEnableHandler when called off the UI thread, for example
    ''' from the polling thread.
    ''' </summary>
    Private Sub SetGridEnable(ByVal grid As GridControl, ByVal enable As Boolean)
        If (grid.InvokeRequired) Then
            Dim d As New SetGridEnableHandler(AddressOf SetGridEnable)
            Invoke(d, New Object() {grid, enable})
        Else
            grid.Enabled = enable
        End If
    End Sub

    Private Sub RefreshGrid(ByVal treeController As UniqueGridTreeController)
        Dim PopulateDisplay As New Displays
        PopulateDisplay.SetExtendedProperties(m_inSyncRecords.PrimaryDataSet, m_inSyncRecords.UltraGridRef)
        treeController.UltraGridRef.Refresh()
    End Sub

    ''' <summary>
    ''' Each call starts a new thread running UpdateStatusDuringSync and replaces m_syncThread. The
    ''' sync handlers abort the previous one before calling again.
    ''' </summary>
    Private Sub UpdateStatusDuringSyncAsync()
        Dim StartProcess As New ThreadStart(AddressOf UpdateStatusDuringSync)
        Me.m_syncThread = New Thread(StartProcess)
        m_syncThread.Start()
    End Sub

    ''' <summary>
    ''' The loop refreshes status, exits if that cleared m_syncing, and otherwise sleeps 60000 ms
    ''' (one minute). Example: a sync that ends 2.5 minutes in is polled at 0, 1, 2 and 3 minutes.
    ''' The 3-minute poll reports no sync, clears m_syncing, and the thread ends.
    ''' </summary>
    Private Sub UpdateStatusDuringSync()
        While m_syncing = True
            SetStatusStrip(m_detailRecordValue)
            ' Checked right after the refresh so a finished sync ends the thread without another
            ' minute's sleep.
            If m_syncing = False Then
                Exit While
            End If
            Thread.Sleep(60000)

        End While

    End Sub

    Public Property SyncUpdateAction As String
        Get
            Return m_syncUpdateAction
        End Get
        Set(value As String)
            m_syncUpdateAction = value
        End Set
    End Property

    ''' <summary>
    ''' Maps SyncAction to the PerformSync action. All four mapping functions cover the same nine
    ''' SwitchSyncAction values and throw InvalidOperationException for any other value.
    ''' </summary>
    Private Function GetPerformSyncAction() As String
        Select Case SyncAction

            Case SwitchSyncAction.Port
                Return "PortDetail.UPDATE.PerformSync"
            Case SwitchSyncAction.Number_Plan
                Return "NumberPlan.UPDATE.PerformSync"
            Case SwitchSyncAction.Number_Plan_Listing
                Return "NumberPlanListing.UPDATE.PerformSync"
            Case SwitchSyncAction.Hunt_Group_Members
                Return "HuntGroupMember.UPDATE.PerformSync"
            Case SwitchSyncAction.Configured_Sets
                Return "ConfiguredSetButtonDetails.UPDATE.PerformSync"
            Case SwitchSyncAction.Feature_Key_Maps
                Return "FeatureKeyMapFeatureIndex.UPDATE.PERFORMSYNC"
            Case SwitchSyncAction.Switch_Speed_Dial
                Return "SwitchSpeedDialGroupView.UPDATE.PERFORMSYNC"
            Case SwitchSyncAction.Switch_Hunt_Group_Members
                Return "SwitchHuntGroupMember.UPDATE.PerformSync"
            Case SwitchSyncAction.Call_Pick_Up
                Return "CallPickUpGroupMember.UPDATE.PERFORMSYNC"
            Case Else
                Throw New System.InvalidOperationException("Unable to determine the action for this project")
        End Select

    End Function

    ''' <summary>
    ''' List action that CreateTreeController gives every grid, so all four grids query the same
    ''' source with different filters.
    ''' </summary>
    Private Function GetReportResultsAction() As String
        Select Case SyncAction

            Case SwitchSyncAction.Port
                Return "PortDetailDataSync.LIST"
            Case SwitchSyncAction.Number_Plan
                Return "NumberPlanDataSync.LIST"
            Case SwitchSyncAction.Number_Plan_Listing
                Return "NumberPlanListingDataSync.LIST"
            Case SwitchSyncAction.Hunt_Group_Members
                Return "HuntGroupMemberDataSync.LIST"
            Case SwitchSyncAction.Configured_Sets
                Return "ConfiguredSetDataSync.LIST"
            Case SwitchSyncAction.Feature_Key_Maps
                Return "FeatureKeyMapDataSync.LIST"
            Case SwitchSyncAction.Switch_Speed_Dial
                Return "SwitchSpeedDialGroupDataSync.LIST"
            Case SwitchSyncAction.Switch_Hunt_Group_Members
                Return "SwitchHuntGroupMemberDataSync.LIST"
            Case SwitchSyncAction.Call_Pick_Up
                Return "CallPickUpGroupDataSync.LIST"
            Case Else
                Throw New System.InvalidOperationException("Unable to determine the action for this project")
        End Select

    End Function

    ''' <summary>
    ''' Status count action. SetStatusStrip reads ReturnMessage as the counts text and ReturnValue
    ''' as the sync-running flag.
    ''' </summary>
    Private Function GetStatusCountsAction() As String
        Select Case SyncAction

            Case SwitchSyncAction.Port
                Return "PortDetailDataSync.LIST.GetStatusCounts"
            Case SwitchSyncAction.Number_Plan
                Return "NumberPlanDataSync.LIST.GetStatusCounts"
            Case SwitchSyncAction.Number_Plan_Listing
                Return "NumberPlanListingDataSync.LIST.GetStatusCounts"
            Case SwitchSyncAction.Hunt_Group_Members
                Return "HuntGroupMemberDataSync.LIST.GetStatusCounts"
            Case SwitchSyncAction.Configured_Sets
                Return "ConfiguredSetDataSync.LIST.GetStatusCounts"
            Case SwitchSyncAction.Feature_Key_Maps
                Return "FeatureKeyMapDataSync.LIST.GetStatusCounts"
            Case SwitchSyncAction.Switch_Speed_Dial
                Return "SwitchSpeedDialGroupDataSync.LIST.GetStatusCounts"
            Case SwitchSyncAction.Switch_Hunt_Group_Members
                Return "SwitchHuntGroupMemberDataSync.LIST.GetStatusCounts"
            Case SwitchSyncAction.Call_Pick_Up
                Return "CallPickUpGroupDataSync.LIST.GetStatusCounts"
            Case Else
                Throw New System.InvalidOperationException("Unable to determine the action for this project")
        End Select

    End Function

    ''' <summary>
    ''' Action sent before every sync. The single-record handlers add SearchText and read
    ''' ReturnValue as a match count, where 0 means nothing to sync. NotInSwitchRecords = True
    ''' targets the not-in-switch set.
    ''' </summary>
    Private Function GetReportResultsUpdateAction() As String
        Select Case SyncAction

            Case SwitchSyncAction.Port
                Return "PortDetailDataSync.UPDATE.SetGoodRecordsToInProcess"
            Case SwitchSyncAction.Number_Plan
                Return "NumberPlanDataSync.UPDATE.SetGoodRecordsToInProcess"
            Case SwitchSyncAction.Number_Plan_Listing
                Return "NumberPlanListingDataSync.UPDATE.SetGoodRecordsToInProcess"
            Case SwitchSyncAction.Hunt_Group_Members
                Return "HuntGroupMemberDataSync.UPDATE.SetGoodRecordsToInProcess"
            Case SwitchSyncAction.Configured_Sets
                Return "ConfiguredSetDataSync.UPDATE.SetGoodRecordsToInProcess"
            Case SwitchSyncAction.Feature_Key_Maps
                Return "FeatureKeyMapDataSync.UPDATE.SetGoodRecordsToInProcess"
            Case SwitchSyncAction.Switch_Speed_Dial
                Return "SwitchSpeedDialGroupDataSync.UPDATE.SetGoodRecordsToInProcess"
            Case SwitchSyncAction.Switch_Hunt_Group_Members
                Return "SwitchHuntGroupMemberDataSync.UPDATE.SetGoodRecordsToInProcess"
            Case SwitchSyncAction.Call_Pick_Up
                Return "CallPickUpGroupDataSync.UPDATE.SetGoodRecordsToInProcess"
            Case Else
                Throw New System.InvalidOperationException("Unable to determine the action for this project")
        End Select

    End Function

    ''' <summary>
    ''' Sets both single-record button captions from SyncAction, so the wording names the kind of
    ''' record to type in. An unhandled value throws, which stops LoadDetails before any grid loads.
    ''' </summary>
    Private Sub SetInputRecordText()
        Select Case SyncAction

            Case SwitchSyncAction.Port
                btnSyncOutOfSyncInputNew.Text = "Sync Single Port"
                btnSyncNotInSwitchInputNew.Text = "Sync Single Port"
            Case SwitchSyncAction.Number_Plan
                btnSyncOutOfSyncInputNew.Text = "Sync Single Plan"
                btnSyncNotInSwitchInputNew.Text = "Sync Single Plan"
            Case SwitchSyncAction.Number_Plan_Listing
                btnSyncOutOfSyncInputNew.Text = "Sync Single Listing"
                btnSyncNotInSwitchInputNew.Text = "Sync Single Listing"
            Case SwitchSyncAction.Hunt_Group_Members
                btnSyncOutOfSyncInputNew.Text = "Sync Single Group"
                btnSyncNotInSwitchInputNew.Text = "Sync Single Group"
            Case SwitchSyncAction.Configured_Sets
                btnSyncOutOfSyncInputNew.Text = "Sync Single Number Or Port"
                btnSyncNotInSwitchInputNew.Text = "Sync Single Number Or Port"
            Case SwitchSyncAction.Feature_Key_Maps
                btnSyncOutOfSyncInputNew.Text = "Sync Single Key Map"
                btnSyncNotInSwitchInputNew.Text = "Sync Single Key Map"
            Case SwitchSyncAction.Switch_Speed_Dial
                btnSyncOutOfSyncInputNew.Text = "Sync Single Group"
                btnSyncNotInSwitchInputNew.Text = "Sync Single Group"
            Case SwitchSyncAction.Switch_Hunt_Group_Members
                btnSyncOutOfSyncInputNew.Text = "Sync Single Group"
                btnSyncNotInSwitchInputNew.Text = "Sync Single Group"
            Case SwitchSyncAction.Call_Pick_Up
                btnSyncOutOfSyncInputNew.Text = "Sync Input Call Pick Up Group"
                btnSyncNotInSwitchInputNew.Text = "Sync Input Call Pick Up Group"

            Case Else
                Throw New System.InvalidOperationException("Unable to determine the action for this project")
        End Select
        ' Single-record projects get these inputs disabled, leaving only the sync-all buttons
        ' usable.
        If (m_singleSyncProject) Then
            btnSyncOutOfSyncInputNew.Enabled = False
            btnSyncNotInSwitchInputNew.Enabled = False
            txtInputRecordNew.Enabled = False
            txtNotInSwitchRecordNew.Enabled = False
        End If

    End Sub

    Private m_syncAction As SwitchSyncAction
    ''' <summary>
    ''' Every action lookup and the button captions read this, so it must be set before LoadDetails.
    ''' </summary>
    Public Property SyncAction As SwitchSyncAction
        Get
            Return m_syncAction
        End Get
        Set(value As SwitchSyncAction)
            m_syncAction = value
        End Set
    End Property

    ''' <summary>
    ''' Cancels drop-down loading, clears the flags the polling loop checks, and disposes all four
    ''' controllers.
    ''' </summary>
    Private Sub Frm_SwitchSyncProjectSyncResults_FormClosing(sender As Object, e As FormClosingEventArgs) _
        Handles Me.FormClosing

        ' CancelAsync only requests cancellation. RunWorkerCompleted checks CancellationPending
        ' and returns before touching any grid.
        If (DropDownLoaderBackGroundWorker.IsBusy) Then
            DropDownLoaderBackGroundWorker.CancelAsync()
            DropDownLoaderBackGroundWorker.Dispose()
        End If

        ' Clearing m_syncing lets a running poller exit after its current sleep.
        ' m_TrueSyncFinished stops SetStatusStrip from starting another one.
        If (m_syncThread IsNot Nothing) Then
            m_syncing = False
            m_TrueSyncFinished = True
        End If

        ObjectHelper.DisposeExistingObject(m_inSyncRecords)
        m_inSyncRecords = Nothing

        ObjectHelper.DisposeExistingObject(m_outOfSyncRecords)
        m_outOfSyncRecords = Nothing

        ObjectHelper.DisposeExistingObject(m_notInSwitchRecords)
        m_notInSwitchRecords = Nothing

        ObjectHelper.DisposeExistingObject(m_unableToSyncRecords)
        m_unableToSyncRecords = Nothing
    End Sub

    ''' <summary>
    ''' Configured_Sets sorts by port name, button type and button number. Hunt_Group_Members sorts
    ''' by directory hunt group, then member. Every other action falls through to "GUID".
    ''' </summary>
    Private Function GetSort() As String

        Select Case SyncAction
            Case SwitchSyncAction.Configured_Sets
                Return "Port_Name, Button_Type, Button_Number"
            Case SwitchSyncAction.Hunt_Group_Members
                Return SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID.ToString() _
                       & "," & SwitchHuntGroupMember.Fields.Member.ToString()

        End Select

        Return "GUID"
    End Function

    ''' <summary>
    ''' Only Configured_Sets searches by "SetButtonGUID". Every other action uses "GUID".
    ''' </summary>
    Private Function GetSearchFieldAfterUpdate() As String
        Select Case SyncAction

            Case SwitchSyncAction.Configured_Sets
                Return "SetButtonGUID"
        End Select
        Return "GUID"
    End Function

#End Region ' END SORT SECTION

#Region "DropDown Lookups"

    ''' <summary>
    ''' Queues the controller after every data block. This handler is never removed, so drop-downs
    ''' are extended as more rows arrive, and one controller can be queued many times.
    ''' </summary>
    Private Sub TreeController_AfterDataBlockLoaded(sender As Object, e As UniqueGridTreeController.AfterDataBlockLoadedEventArgs)

        Dim c As UniqueGridTreeController = TryCast(sender, UniqueGridTreeController)

        If (c Is Nothing) Then Return

        m_queueLoaded.Enqueue(c)
        ProcessLoadDropdownsAsync()
    End Sub

#End Region

#Region "Export"

    ''' <summary>
    ''' Asks which grid to export through FrmOptionSet. "Export All" adds all four controllers under
    ''' their captions, any other choice adds one, and an empty result adds nothing to lstExport.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(lstExport As List(Of ExportableBaseObject))
        Dim dictGridsToExport As New Dictionary(Of String, Object)
        Dim strValueKey As String

        ' This entry only puts "Export All" into the option list. The export loop skips it because
        ' its value is not a controller.
        dictGridsToExport.Add("Export All", "Export All")
        dictGridsToExport.Add("Out of Sync Records", m_outOfSyncRecords)
        dictGridsToExport.Add("Not In Switch Records", m_notInSwitchRecords)
        dictGridsToExport.Add("Unable to Sync Records", m_unableToSyncRecords)
        dictGridsToExport.Add("In Sync Records", m_inSyncRecords)

        ' Upper bound Count - 1 gives one slot per key: five keys, indexes 0 to 4.
        Dim arrOptions(dictGridsToExport.Count - 1) As String
        Dim idx As Integer = 0
        For Each kvp As String In dictGridsToExport.Keys
            arrOptions(idx) = kvp
            idx += 1
        Next

        ' Select the profile(s) to export.
        Using frmOptions As New FrmOptionSet()
            strValueKey = frmOptions.ShowSelectOption(Me, arrOptions)
        End Using

        ' An empty string back from the option form ends the export with no sheets added.
        If (strValueKey = String.Empty) Then
            Exit Sub
        End If

        If (strValueKey = "Export All") Then
            For Each kvp As KeyValuePair(Of String, Object) In dictGridsToExport
                If (kvp.Key = "Export All") Then
                    Continue For
                End If
                Dim treeController As UniqueGridTreeController = CType(kvp.Value, UniqueGridTreeController)
                lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(treeController, kvp.Key))
            Next
        Else
            ' Add this sheet to the export.
            Dim treeController As UniqueGridTreeController = CType(dictGridsToExport.Item(strValueKey), UniqueGridTreeController)
            lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(treeController, strValueKey))
        End If

    End Sub

#End Region

#Region "Sync Out of Sync Records"

    ''' <summary>
    ''' Sync-all for out-of-sync records. After confirmation it optionally restarts an apparently
    ''' running sync, marks the records, starts PerformSync asynchronously with FinishedSync as the
    ''' callback, and starts a poller.
    ''' </summary>
    Private Sub txtSyncOutOfSync_Click(sender As System.Object, e As System.EventArgs) _
    Handles btnSyncOutOfSyncNew.Click

        If (DisplayMessage.Show("This process may take several hours. Are you sure you want to continue?", String.Empty, MessageBoxButtons.YesNo) _
         = Windows.Forms.DialogResult.Yes) Then

            '================================================================================
            'request confirmation if already syncing
            '================================================================================
            If (m_syncing) Then
                'this is to try and prevent the unseen case when a user hits sync all records twice and expects a response sooner.
                If (DisplayMessage.Show("This batch appears to be currently syncing. Only click this if the status strip has not been updated for several minutes. Do you want to continue?", String.Empty, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No) Then
                    Return
                Else
                    ' Clearing the flag and aborting the old poller lets the steps below start a
                    ' fresh sync and poller.
                    m_syncing = False
                    If (m_syncThread IsNot Nothing) Then
                        If (m_syncThread.IsAlive) Then
                            m_syncThread.Abort()
                        End If
                    End If

                End If

            End If
            Try

                '===============================================================================
                '  Create a new ModelState object to transfer objects between the UI and business.
                '===============================================================================
                Dim mstStartProcessAll As New ModelState(GetReportResultsUpdateAction())


                ' Only GUID is sent, unlike the single-record handler, which also sends
                ' SearchText.
                mstStartProcessAll.HashTable("GUID") = m_detailRecordValue

                'marked in progress all records that'll be processed in the UI layer.  
                WinController.TransferControl(mstStartProcessAll)

                ' Set before the async call so the poller started below enters its loop.
                m_syncing = True

                Dim mstSyncFn As New ModelState(GetPerformSyncAction())
                mstSyncFn.HashTable.Add("GUID", m_detailRecordValue)
                mstSyncFn.HashTable.Add("SwitchGUID", m_switchGuid)
                ' Out_of_Sync_Records selects the set to sync. The not-in-switch handler sends
                ' ValidNotInSwitch instead.
                mstSyncFn.HashTable.Add("SwitchDataSync.RecordsToSync", RecordsToSync.Out_of_Sync_Records)
                ' Returns at once. FinishedSync runs when the back end completes.
                WinController.TransferControlAsync(mstSyncFn, AddressOf FinishedSync)

                ' Polls every minute alongside the async sync until the status counts report no
                ' sync.
                UpdateStatusDuringSyncAsync()
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(Me, ex)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Raised by FinishedSync so the owner can reload. This form does not reload its own grids when
    ''' an async sync ends.
    ''' </summary>
    Public Event ReloadRequest(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Set by FinishedSync and FormClosing. Once True, SetStatusStrip never starts another poller
    ''' in this form instance.
    ''' </summary>
    Private m_TrueSyncFinished As Boolean = False

    ''' <summary>
    ''' Clears m_syncing so a running poller exits at its next check, raises ReloadRequest, then
    ''' sets m_TrueSyncFinished.
    ''' </summary>
    Private Sub FinishedSync(ByVal sender As Object, ByVal e As ModelState)
        '=======================================================================================================
        'This sub will run on process completion
        '=======================================================================================================
        m_syncing = False
        RaiseEvent ReloadRequest(Me, EventArgs.Empty)
        m_TrueSyncFinished = True

    End Sub

    ''' <summary>
    ''' Single-record out-of-sync sync. It marks records matching the trimmed text (e.g. "  1234 "
    ''' is sent as "1234"), stops if none matched, otherwise runs PerformSync with the synchronous
    ''' TransferControl and reloads.
    ''' </summary>
    Private Sub btnSyncOutOfSyncInput_Click(sender As System.Object, e As System.EventArgs) _
        Handles btnSyncOutOfSyncInputNew.Click

        Try

            Dim searchText As String = txtInputRecordNew.Text.Trim()

            If (Not String.IsNullOrEmpty(searchText)) Then

                '===============================================================================
                '  Create a new ModelState object to transfer objects between the UI and business.
                '===============================================================================
                Dim mstUpdateGivenRecord As New ModelState(GetReportResultsUpdateAction())

                mstUpdateGivenRecord.HashTable("GUID") = m_detailRecordValue
                mstUpdateGivenRecord.HashTable("SearchText") = searchText

                ' ReturnValue is read as the number of matched out-of-sync records. 0 means
                ' nothing is synced.
                WinController.TransferControl(mstUpdateGivenRecord)

                'return the count of the out of sync records

                If (CType(mstUpdateGivenRecord.HashTable("ReturnValue"), Integer) = 0) Then
                    DisplayMessage.Show("Nothing found in the Out of Sync Records that match your criteria.  Please specify a different record to sync.")
                    Return
                End If

                Dim mstSyncFn As New ModelState(GetPerformSyncAction())

                mstSyncFn.HashTable.Add("GUID", m_detailRecordValue)
                mstSyncFn.HashTable.Add("SwitchGUID", m_switchGuid)
                mstSyncFn.HashTable.Add("SwitchDataSync.RecordsToSync", RecordsToSync.Out_of_Sync_Records)
                WinController.TransferControl(mstSyncFn)

                ' The reload re-reads the status counts and all four grids so the synced record
                ' moves to its new list.
                LoadDetails(m_detailRecordValue, m_switchGuid)
            Else
                MsgBox("Please specify a single record to sync.")
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as the out-of-sync sync-all, but it marks and syncs the not-in-switch set.
    ''' LoadDetails runs right after the async call starts, so the grids and counts reload while the
    ''' sync is still under way.
    ''' </summary>
    Private Sub txtSyncNotInSwitch_Click(sender As System.Object, e As System.EventArgs) _
    Handles btnSyncNotInSwitchNew.Click

        If (DisplayMessage.Show("This process may take several hours. Are you sure you want to continue?", String.Empty, MessageBoxButtons.YesNo) _
         = Windows.Forms.DialogResult.Yes) Then

            '================================================================================
            'request confirmation if already syncing
            '================================================================================
            If (m_syncing) Then
                'this is to try and prevent the unseen case when a user hits sync all records twice and expects a response sooner.
                If (DisplayMessage.Show("This batch appears to be currently syncing. Only click this if the status strip has not been updated for several minutes. Do you want to continue?", String.Empty, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No) Then
                    Return
                Else
                    m_syncing = False
                    If (m_syncThread IsNot Nothing) Then
                        If (m_syncThread.IsAlive) Then
                            m_syncThread.Abort()
                        End If
                    End If

                End If

            End If
            Try

                '===============================================================================
                '  Create a new ModelState object to transfer objects between the UI and business.
                '===============================================================================
                Dim mstStartProcessAll As New ModelState(GetReportResultsUpdateAction())

                mstStartProcessAll.HashTable("GUID") = m_detailRecordValue
                ' Restricts the marking to not-in-switch records.
                mstStartProcessAll.HashTable("NotInSwitchRecords") = True

                'marked in progress all records that'll be processed in the UI layer.  
                WinController.TransferControl(mstStartProcessAll)

                m_syncing = True

                Dim mstSyncFn As New ModelState(GetPerformSyncAction())
                mstSyncFn.HashTable.Add("GUID", m_detailRecordValue)
                mstSyncFn.HashTable.Add("SwitchGUID", m_switchGuid)
                ' ValidNotInSwitch makes PerformSync work on the not-in-switch set.
                mstSyncFn.HashTable.Add("SwitchDataSync.RecordsToSync", RecordsToSync.ValidNotInSwitch)
                WinController.TransferControlAsync(mstSyncFn, AddressOf FinishedSync)
                UpdateStatusDuringSyncAsync()
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(Me, ex)
            End Try
            LoadDetails(m_detailRecordValue, m_switchGuid)
        End If


    End Sub

    ''' <summary>
    ''' Single-record sync for not-in-switch records. Same steps as btnSyncOutOfSyncInput_Click,
    ''' with the not-in-switch flag on the marking request and ValidNotInSwitch on the sync.
    ''' </summary>
    Private Sub btnSyncNotInSwitchInput_Click(sender As System.Object, e As System.EventArgs) _
            Handles btnSyncNotInSwitchInputNew.Click

        Try

            Dim searchText As String = txtNotInSwitchRecordNew.Text.Trim()

            If (Not String.IsNullOrEmpty(searchText)) Then

                '===============================================================================
                '  Create a new ModelState object to transfer objects between the UI and business.
                '===============================================================================
                Dim mstUpdateGivenRecord As New ModelState(GetReportResultsUpdateAction())

                mstUpdateGivenRecord.HashTable("GUID") = m_detailRecordValue
                mstUpdateGivenRecord.HashTable("SearchText") = searchText
                ' Narrows the SearchText match to not-in-switch records, so ReturnValue counts
                ' only those.
                mstUpdateGivenRecord.HashTable("NotInSwitchRecords") = True

                WinController.TransferControl(mstUpdateGivenRecord)

                'return the count of the out of sync records

                If (CType(mstUpdateGivenRecord.HashTable("ReturnValue"), Integer) = 0) Then
                    DisplayMessage.Show("Nothing found in the Not In Switch Records that match your criteria.  Please specify a different record to sync.")
                    Return
                End If
                Dim mstSyncFn As New ModelState(GetPerformSyncAction())

                mstSyncFn.HashTable.Add("GUID", m_detailRecordValue)
                mstSyncFn.HashTable.Add("SwitchGUID", m_switchGuid)

                ' Syncs with the synchronous TransferControl, so the reload below sees the
                ' finished result.
                mstSyncFn.HashTable.Add("SwitchDataSync.RecordsToSync", RecordsToSync.ValidNotInSwitch)
                WinController.TransferControl(mstSyncFn)

                LoadDetails(m_detailRecordValue, m_switchGuid)
            Else
                DisplayMessage.Show("Please specify a single record to sync.")
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try

    End Sub
#End Region


#Region "Lookup Drop Downs"

    ''' <summary>
    ''' Runs on the worker thread. For each drop-down Guid column X that has a partner X_CAIRS, it
    ''' loads lookup rows for X and points X_CAIRS at the same lookup table. The controller is
    ''' passed on as the Result for RunWorkerCompleted.
    ''' </summary>
    Private Sub DropDownLoaderBackGroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles DropDownLoaderBackGroundWorker.DoWork
        e.Result = e.Argument

        Try

            Dim treeController As UniqueGridTreeController = CType(e.Argument, UniqueGridTreeController)
            ' Constraint checking is turned off before lookup tables are added or merged into this
            ' dataset.
            treeController.PrimaryDataSet.EnforceConstraints = False
            ' Only the first table holds results. Lookup tables added by LoadDropDown sit in the
            ' same dataset.
            Dim dtResultsTable As DataTable = treeController.PrimaryDataSet.Tables(0)
            Dim resultsSchemaName As String = dtResultsTable.TableName

            Dim iSourceCount As Integer = (dtResultsTable.Columns.Count - 4) \ 2

            Dim resultsView As New DataView(dtResultsTable)

            For Each column As DataColumn In dtResultsTable.Columns

                Dim columnBaseName As String = column.ColumnName

                ' The X_CAIRS columns themselves are skipped. Each one is handled when its base
                ' column X comes up.
                If (columnBaseName.EndsWith("_CAIRS")) Then
                    'skip decoded columns
                    Continue For
                End If

                Dim columnCairsName As String = columnBaseName & "_CAIRS"

                If (Not dtResultsTable.Columns.Contains(columnCairsName)) Then
                    Continue For
                End If

                Dim secondaryColumn As DataColumn = dtResultsTable.Columns(columnCairsName)

                ' Only columns flagged as drop-downs with a Guid data type get lookups.
                If (Not Properties.ColumnIsDropdown(column)) Then
                    Continue For
                End If

                If (Properties.ColumnDataType(column) IsNot GetType(Guid)) Then
                    Continue For
                End If

                LoadDropDown(columnBaseName, resultsView, resultsSchemaName)
                ' The secondary column shares the base column's lookup table name.
                Properties.SecondaryDropDownTable(secondaryColumn) = Displays.DropDownTableName(columnBaseName)

                ' The suffix is added once, so the repeated runs for one controller (one per data
                ' block) do not stack " CAIRS".
                If Not secondaryColumn.Caption.Contains(" CAIRS") Then
                    secondaryColumn.Caption &= " CAIRS"
                End If

            Next

        Catch ex As Exception
            ' The wrapped error reaches RunWorkerCompleted, where reading e.Result rethrows. That
            ' catch shows the error and still moves on to the next queued controller.
            Throw New Exception("An error occurred while loading drop-downs. Some data may not have loaded correctly.", ex)
        End Try

    End Sub

    ''' <summary>
    ''' For each distinct non-null key, it adds a "GUID = key" item to the OR group when the lookup
    ''' table is absent or lacks a row with that ValueKEY. Example: keys A, B and C with only A
    ''' already looked up add items for B and C.
    ''' </summary>
    Private Shadows Sub BuildSearchGroup(ByVal colKey As String, ByVal ddTable As DataTable, ByVal searchGroup As Search.Group, ByVal distinctTable As DataTable)

        Dim i As Integer
        For i = 0 To distinctTable.Rows.Count - 1
            Dim drDistinctColumn As DataRow = distinctTable.Rows(i)

            If (drDistinctColumn(colKey) Is DBNull.Value) Then
                Continue For
            End If

            ' The column passed the Guid checks, so each non-null value is cast to Guid.
            Dim keyFromResultsTable As Guid = CType(drDistinctColumn.Item(colKey), Guid)
            Dim keyNotFound As Boolean = False
            If (ddTable Is Nothing) Then
                keyNotFound = True
            Else
                ' The filter compares ValueKEY with the key's string form. A zero-length result
                ' marks the key as missing.
                If (ddTable.Select("ValueKEY='" & keyFromResultsTable.ToString & "'").Length = 0) Then
                    keyNotFound = True
                End If
            End If

            If (keyNotFound) Then
                searchGroup.AddItemToSearch(New Item("GUID", "=", keyFromResultsTable, DbType.Guid, String.Empty))
            End If

        Next

    End Sub

    ''' <summary>
    ''' Fetches lookup rows only for keys the dataset does not yet have, then adds or merges them
    ''' under the table name from DropDownTableName. It returns quietly if the schema definition,
    ''' the field, a Guid type or a relationship is missing.
    ''' </summary>
    Private Sub LoadDropDown(ByVal colKey As String, ByVal resultsView As DataView, ByVal tableName As String)

        Dim dataDef As IClsDataDefinition = Schema.Utility.GetDataDefinition(tableName)

        If (dataDef Is Nothing) Then
            Return
        End If

        Dim dataField As DBField = dataDef.DataFields(colKey)

        If (dataField Is Nothing) Then
            Return
        End If

        If (dataField.DataType IsNot GetType(Guid)) Then
            Return
        End If

        If (dataField.Relationship Is Nothing) Then
            Return
        End If

        Dim schemaFilter As DBField.SchemaRelationshipFilter = dataField.SchemaRelateFilter

        '=======================================================================
        'Get the drop down table for this column
        '=======================================================================
        Dim searchMST As New ModelState("DropDownList.LIST")
        searchMST.HashTable.Add("Field_Name", colKey)
        searchMST.HashTable.Add("SchemaName", tableName)

        '=======================================================================
        'Build Search Group for reference table
        '=======================================================================
        Dim dropDownSearchGroup As New Unique.Utilities.Search.Group(SearchOperator.Or)

        ' Distinct values come from both X and X_CAIRS, so keys shown in either column get lookup
        ' rows.
        Dim dtCompleteSet As DataTable = resultsView.ToTable(True, New String() {colKey})
        Dim dtDisplayedSet As DataTable = resultsView.ToTable(True, New String() {colKey & "_CAIRS"})

        Dim dtReferenceTable As DataTable = resultsView.Table.DataSet.Tables(Displays.DropDownTableName(colKey))
        BuildSearchGroup(colKey, dtReferenceTable, dropDownSearchGroup, dtCompleteSet)
        BuildSearchGroup(colKey & "_CAIRS", dtReferenceTable, dropDownSearchGroup, dtDisplayedSet)


        ' An existing lookup table with no missing keys needs no request.
        If (dtReferenceTable IsNot Nothing) Then
            If (dropDownSearchGroup.Items.Count < 1) Then
                Exit Sub
            End If
        End If

        ' With no lookup table yet and no keys (e.g. every value is null), CustomDropDown is sent
        ' instead of a keyed search group.
        If (dropDownSearchGroup.Items.Count < 1) Then
            searchMST.HashTable.Add("CustomDropDown", True)
        Else
            ' Add search for the drop-down table.
            searchMST.HashTable.Item("SearchController_SearchGroup") = dropDownSearchGroup
        End If

        ' Called from the BackgroundWorker thread, with the NoUI variant of TransferControl.
        WinController.TransferControlNoUI(searchMST)


        '=======================================================================
        'Add Drop down table to resultsDS
        '=======================================================================

        Dim dtDropDownTable As DataTable = CType(searchMST.HashTable.Item("DropDownSet"), DataTable)

        ' With no DropDownSet, this column is reported and skipped. The remaining columns are
        ' still processed by DoWork.
        If dtDropDownTable Is Nothing Then
            DisplayMessage.ShowMessage("Failed to load dropdown for column, " & colKey, MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If

        Dim viewDropdown As New DataView(dtDropDownTable)

        ' Builds a comma list of every column (e.g. "A,B,C") so ToTable(True, ...) removes rows
        ' duplicated across all columns.
        Dim sColumns As String = String.Empty
        For i As Integer = 0 To dtDropDownTable.Columns.Count - 1
            sColumns = sColumns & dtDropDownTable.Columns(i).ColumnName
            If (i < dtDropDownTable.Columns.Count - 1) Then
                sColumns = sColumns & ","
            End If
        Next
        Dim dtDistinctDropDownTable As DataTable = viewDropdown.ToTable(True, sColumns.Split(","c))

        ' ToTable returns a new table, so the view and the returned table can be disposed once it
        ' exists.
        viewDropdown.Dispose()

        If (dtDropDownTable IsNot Nothing) Then
            dtDropDownTable.Dispose()
        End If

        Try
            ' The first load adds a copy under the lookup table name. Later loads for the same
            ' column merge into it.
            If (Not (resultsView.Table.DataSet.Tables.Contains(dtDistinctDropDownTable.TableName))) Then
                resultsView.Table.DataSet.Tables.Add(dtDistinctDropDownTable.Copy)
            Else
                ' A ConstraintException from adding or merging is ignored, and the rows already
                ' present are kept.
                resultsView.Table.DataSet.Tables(dtDistinctDropDownTable.TableName).Merge(dtDistinctDropDownTable)
            End If
        Catch ex As Data.ConstraintException
            'do nothing.  Trying to reduce time by not looking to see if adding will throw a fit.  
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the UI thread. It applies extended display properties to the controller's grid,
    ''' re-enables the grid unless a sync is running, then starts the next queued controller. Errors
    ''' are shown and the queue still advances.
    ''' </summary>
    Private Sub DropDownLoaderBackGroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles DropDownLoaderBackGroundWorker.RunWorkerCompleted

        Try

            If (Me.IsDisposed) Then
                Return
            End If

            ' Set after FormClosing's CancelAsync. Returning here leaves the grid untouched.
            If (DropDownLoaderBackGroundWorker.CancellationPending) Then
                Return
            End If

            Dim treeController As UniqueGridTreeController = CType(e.Result, UniqueGridTreeController)

            Dim uGrid As Infragistics.Win.UltraWinGrid.UltraGrid = treeController.UltraGridRef

            Dim PopulateDisplay As New Displays()
            PopulateDisplay.SetExtendedProperties(treeController.PrimaryDataSet, uGrid, False)

            ' While a sync is reported running, grids stay disabled, matching what SetStatusStrip
            ' set.
            If (Not m_syncing) Then
                uGrid.Enabled = True
            End If


            ' Drains the queue one controller per completion.
            ProcessLoadDropdownsAsync()

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
            ProcessLoadDropdownsAsync()
        End Try
    End Sub

#End Region


End Class
