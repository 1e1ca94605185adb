' Helpers for switch sync requests: permission checks, dialogs for sync, cancel-sync and scheduled
' delete, and ribbon buttons. Each public action first calls CheckSyncPermission, which checks the
' action permission and then the chosen switch against the user's allowed switches. Requests are
' built as ModelState objects and passed to WinController. Sync runs go through DoSync, which
' either only transfers control or starts a SingleServiceMonitor for the CES process. The monitor
' calls a completion delegate when it finishes. SyncKeys holds the tool keys and group name used
' when building the ribbon.
Imports UBF = Unique.Utilities.BooleanHelper
Imports USDC = Unique.DTO.Table.SystemDataChange
Imports WPFCAreasDelete = Unique.CAIRS.WPF.Areas.PendingChange
Imports UF = Unique.Framework
Imports UIC = CAIRS.UICore
Imports UTX = Unique.Utilities

Public Class StandardSyncHelper
    Private m_recordGuid As Guid

    ''' <summary>
    ''' String constants used as ribbon tool keys and as the group key and caption;
    ''' AddSyncActionsToRibbon uses SyncNow, SyncCancel, SyncCancelPendingDelete and SyncGroupName.
    ''' </summary>
    Public Class SyncKeys
        Public Const SyncNow As String = "Sync"
        Public Const SyncCancel As String = "Cancel Sync"
        Public Const SyncDeleteScheduleGroup As String = "Delete Schedule"
        Public Const SyncScheduleDelete As String = "Schedule Delete"
        Public Const SyncCancelPendingDelete As String = "Cancel Pending Delete"
        Public Const SyncGroupName As String = "Switch Sync"
    End Class

    ''' <summary>
    ''' Returns Nothing when permission or switch settings block the delete, and the view model with
    ''' an Aborted result when the user backs out, so callers have to handle both.
    ''' </summary>
    Public Shared Function ShowScheduleDelete(ByVal requestData As DTO.Model.DTOStateWrapper(Of DTO.Table.SwitchSyncRequest.DTOBasic)) As Unique.CAIRS.WPF.Areas.PendingChange.PendingDeleteViewModel
        Dim switchGuid As Guid = requestData.DTO.SwitchGUID

        If Not CheckSyncPermission(switchGuid, True, True) Then Return Nothing

        Dim pendingRunSetting As Framework.Logging.Model.PendingRunSettings = Unique.CAIRS.WPF.Areas.Switch.PendingRunSettingsLoader.LoadNow(switchGuid)
        ' The switch's pending run settings decide whether it accepts updates; if it does not, no
        ' dialog is shown.
        If Not pendingRunSetting.ResolveAllowUpdateSwitch Then
            DisplayMessage.Show("The currently selected switch is not configured to allow updates.  This set must be deleted directly from the switch.",
                                "Delete not permitted",  MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return Nothing
        End If

        Dim deleteWindow As New Unique.CAIRS.WPF.Areas.PendingChange.FrmPendingChangeDelete
        Main.PositionToMainForm(deleteWindow)
        Dim deleteModel As Unique.CAIRS.WPF.Areas.PendingChange.PendingDeleteViewModel = deleteWindow.ShowForScheduleDelete(requestData)

        ' Only a non-aborted dialog sends the schedule delete. After the transfer, DTORequest is
        ' rebuilt from the returned model state, and IsSyncRunning records whether the action is
        ' managing a CES process.
        If deleteModel.Result = WPFCAreasDelete.DeleteDialogResult.Aborted Then
            Return deleteModel
        Else
            Dim modDeleteReset As New UTX.ModelState("SwitchSyncRequest.DELETE.SetSchedule")
            deleteModel.UpdateDeleteModel(modDeleteReset)
            WinController.TransferControl(modDeleteReset)
            deleteModel.DTORequest = UF.Logging.Data.PendingChangesUpdater.GetRequestFromModelState(modDeleteReset)
            deleteModel.IsSyncRunning = Unique.CAIRS.Common.Helpers.DAOCore.CESServiceManager.StartAndMonitorCESProcess.IsManagingCESProcess(modDeleteReset)
            Return deleteModel
        End If
    End Function

    ''' <summary>
    ''' Reads only the "GUID" entry from modelInsert and starts nothing when it is empty; the
    ''' monitor itself is started with a fixed action key and label, not with modelInsert.
    ''' </summary>
    Private Shared Sub MonitorCESProcessIfNeeded(ByVal sender As Object, ByVal modelInsert As Unique.Utilities.ModelState)
        Dim syncRecordGuid As Guid = UTX.GuidHelper.ObjectToGuid(modelInsert.HashTable("GUID"))
        If syncRecordGuid <> Guid.Empty Then
            Dim monitor As New UIC.SingleServiceMonitor
            AddHandler monitor.MonitoringComplete, AddressOf StandardSyncHelper.CESProcessMonitoringComplete
            monitor.StartAndMonitorCESProcess("BillingRun.INSERT.ManageCESProcess", "Running switch sync")
        End If
    End Sub

    ''' <summary>
    ''' The body is empty, so finishing the monitor started above triggers no follow-up.
    ''' </summary>
    Private Shared Sub CESProcessMonitoringComplete(ByVal sender As Object, ByVal e As CAIRS.UICore.MonitoringCompleteEventArgs)
    End Sub

    ''' <summary>
    ''' Checks the non-delete sync permission. With runSyncAfter False, the result reflects only
    ''' that permission check and no request is sent; otherwise it is whatever TransferControl
    ''' returns.
    ''' </summary>
    Public Shared Function SyncCancel(ByVal requestData As Unique.DTO.Model.DTOStateWrapper(Of Unique.DTO.Table.SwitchSyncRequest.DTOBasic),
                                      Optional ByVal runSyncAfter As Boolean = True) As Boolean

        If Not CheckSyncPermission(requestData.DTO.SwitchGUID, False) Then
            Return False
        Else
            If Not runSyncAfter Then
                Return True
            Else
                Dim modelCancel As New UTX.ModelState("SwitchSyncRequest.INSERT.SyncCancelSpecificRecord")
                modelCancel.HashTable("SwitchSyncRequest") = requestData
                Return WinController.TransferControl(modelCancel)
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds a new request wrapper from the table key, record and switch, then defers to the
    ''' overload above.
    ''' </summary>
    Public Shared Function SyncCancel(ByVal schemaKey As String, ByVal recordGuid As Guid, ByVal switchGuid As Guid, Optional ByVal runSyncAfter As Boolean = True) As Boolean
        Dim requestData As New DTO.Model.DTOStateWrapper(Of DTO.Table.SwitchSyncRequest.DTOBasic)
        requestData.StartNew(True)

        requestData.DTO.SyncRecordTable = schemaKey
        requestData.DTO.SyncRecordGUID = recordGuid
        requestData.DTO.SwitchGUID = switchGuid

        Return SyncCancel(requestData, runSyncAfter)
    End Function

    ''' <summary>
    ''' Returns False without showing the window when permission fails; otherwise it returns
    ''' whatever the sync window reports.
    ''' </summary>
    Public Shared Function ShowSync(ByVal model As Unique.CAIRS.WPF.Areas.PendingChange.PendingChangesViewModel) As Boolean
        If Not CheckSyncPermission(model.DTORequest.DTO.SwitchGUID, False) Then Return False

        Dim mainWindow As New Unique.CAIRS.WPF.Areas.PendingChange.FrmPendingChangeSyncNow
        mainWindow.ViewModel = model

        Main.PositionToMainForm(mainWindow)
        Return mainWindow.ShowSyncNow(model)
    End Function

    ''' <summary>
    ''' statusFilter defaults to New and is handed to the window, which decides which changes are
    ''' offered for cancelling.
    ''' </summary>
    Public Shared Function ShowCancelSync(ByVal model As Unique.CAIRS.WPF.Areas.PendingChange.PendingChangesViewModel,
                                          Optional ByVal statusFilter As USDC.ChangeStatus = DTO.Table.SystemDataChange.ChangeStatus.New) As Boolean
        If Not CheckSyncPermission(model.DTORequest.DTO.SwitchGUID, False) Then Return False

        Dim mainWindow As New Unique.CAIRS.WPF.Areas.PendingChange.FrmPendingChangeSyncNow
        mainWindow.ViewModel = model

        Main.PositionToMainForm(mainWindow)
        Return mainWindow.ShowCancelSync(model, statusFilter)
    End Function

    ''' <summary>
    ''' Request change resync from the switch.
    ''' The Record GUID must be included; othewise, the SwitchSyncRequest.DTO.SyncRecordGUID won't be specified.
    ''' </summary>
    ''' <param name="schemaKey">Change request record (SyncRecordTable) table schema key name</param>
    ''' <param name="recordGuid">Change request record GUID</param>
    ''' <param name="switchGuid">Change request record parent switch</param>
    ''' <param name="runSyncAfter">Run sync or skip sync</param>
    ''' <param name="monitoringCompletedDelegate">Optional delegate if the default code isn't sufficient.  Must include at least the following code to refresh the data:<code> DTORequest = UF.Logging.Data.PendingChangesUpdater.GetRequestFromModelState(e.LastModelResult)</code></param>
    ''' <param name="changes">Change model.  Leave nothing for the synchronization created from Notify Others About change.</param>
    ''' <param name="runSetting">User settings.  Leave nothing for the synchronization created from Notify Others About change.</param>
    ''' <param name="runThroughLorvebex">Run through LORVEBEX.</param>
    ''' <remarks>We almost always run in the background (automatic); however, we may also run in the foreground (manual).  
    ''' In the case of manual run, we could have the background sync (in fact we do).  If the background sync picked up the 
    ''' foreground sync first, the foreground sync enter running status.  In that case, we don't want to bug the user with the end of sync notificaiton.</remarks>
    Public Shared Function SyncNow(ByVal schemaKey As String,
                                   ByVal recordGuid As Guid,
                                   ByVal switchGuid As Guid,
                                   ByVal runSyncAfter As Boolean,
                                   ByVal monitoringCompletedDelegate As UIC.MonitoringCompleted,
                                   ByVal changes As Unique.CAIRS.WPF.Areas.PendingChange.PendingChangesViewModel,
                                   ByVal runSetting As Unique.Framework.Logging.Model.PendingRunSettings,
                                   Optional ByVal runThroughLorvebex As Boolean = False) As Boolean
        ' switchGuid is used only for this check; DoSync locates the request through the schema
        ' key, the record and the changes model.
        If Not CheckSyncPermission(switchGuid, False) Then
            Return False
        Else
            ' No schedule time is passed, so DoSync always takes its monitoring branch from here.
            ' True is returned even when runSyncAfter is False and nothing ran.
            DoSync(schemaKey, recordGuid, Nothing, runSyncAfter, monitoringCompletedDelegate, changes, runSetting, runThroughLorvebex)
            Return True
        End If

    End Function

    Public Shared Function SyncNow(ByVal schemaKey As String,
                                   ByVal recordGuid As Guid,
                                   ByVal switchGuid As Guid,
                                   Optional ByVal runSyncAfter As Boolean = True) As Boolean
        ' Uses ResyncFromSwitchComplete, which has an empty body, as the completion delegate, so
        ' this overload does nothing further when monitoring ends.
        Return SyncNow(schemaKey, recordGuid, switchGuid, runSyncAfter, AddressOf ResyncFromSwitchComplete,
                       Nothing, Nothing, False)
    End Function

    ''' <summary>
    ''' Checks run in order and stop at the first failure: action permission, then a non-empty
    ''' switch, then the switch being among the user's privileged switches. For example, a user who
    ''' has the permission but passes Guid.Empty gets "Please select a switch" (when showError is
    ''' True) and False.
    ''' </summary>
    Public Shared Function CheckSyncPermission(ByVal switchGuid As Guid, ByVal isDelete As Boolean, Optional ByVal showError As Boolean = True) As Boolean
        If isDelete Then
            ' Delete checks use the schedule-delete action; every other caller uses the
            ' sync-specific-record action, which is also what DoSync sends.
            If Not UIC.PermissionHelper.ActionAllowed("SwitchSyncRequest.DELETE.SetSchedule", showError) Then Return False
        Else
            If Not UIC.PermissionHelper.ActionAllowed("SwitchSyncRequest.INSERT.SyncSpecificRecord", showError) Then Return False
        End If

        If switchGuid = Guid.Empty Then
            If showError Then DisplayMessage.Show("Please select a switch before attempting a sync.")
            Return False

        ElseIf Not UF.SystemSetting.Data.ApplicationData.Privileges.CoreUser.Switches.Contains(switchGuid) Then
            If showError Then DisplayMessage.Show("Your privileges do not grant you permission to update the sync schedule for the current switch.")
            Return False

        End If

        Return True
    End Function

    Private Shared Sub DoSync(ByVal schemaKey As String,
                              ByVal recordGuid As Guid,
                              ByVal scheduleDateTime As Date?,
                              ByVal runSyncAfter As Boolean,
                              ByVal monitoringCompletedDelegate As UIC.MonitoringCompleted,
                              ByVal changes As Unique.CAIRS.WPF.Areas.PendingChange.PendingChangesViewModel,
                              ByVal runSetting As Unique.Framework.Logging.Model.PendingRunSettings,
                              ByVal runThroughLorvebex As Boolean)
        ' When runSyncAfter is False, no model state is built and no monitor starts.
        If Not runSyncAfter Then
            Return
        End If

        Dim modelSyncRecord As New UTX.ModelState("SwitchSyncRequest.INSERT.SyncSpecificRecord")
        ' Set on every call, so the flag is False rather than absent when not running through
        ' LORVEBEX.
        modelSyncRecord.HashTable("CESMonitor.RunFromLORVEBEX") = runThroughLorvebex

        ' Both are optional; a Nothing runSetting or changes adds nothing to the model state.
        runSetting?.SetInModelState(modelSyncRecord)
        changes?.Data?.SetInModelState(modelSyncRecord)

        modelSyncRecord.HashTable("RecordGuid") = recordGuid
        ' If the changes model already has a request, only its GUID is sent. Otherwise a fresh
        ' request carries the table key, record and schedule time. MonitorCESProcessIfNeeded reads
        ' this same "GUID" key.
        Dim requestGuid As Guid? = changes?.DTORequest?.DTO?.GUID
        If requestGuid.HasValue Then
            modelSyncRecord.HashTable("GUID") = requestGuid.Value
        Else
            Dim requestData As New DTO.Model.DTOStateWrapper(Of DTO.Table.SwitchSyncRequest.DTOBasic)
            requestData.StartNew(True)

            requestData.DTO.ScheduleDateandTime = scheduleDateTime
            requestData.DTO.SyncRecordTable = schemaKey
            requestData.DTO.SyncRecordGUID = recordGuid
            modelSyncRecord.HashTable("SwitchSyncRequest") = requestData
        End If

        ' A scheduled request not run through LORVEBEX is only passed to TransferControl: no monitor
        ' starts and monitoringCompletedDelegate is never attached. Every other case starts the
        ' CES process and calls the delegate when monitoring completes.
        If scheduleDateTime.HasValue AndAlso (Not runThroughLorvebex) Then
            WinController.TransferControl(modelSyncRecord)
        Else
            ' The delegate is attached before the process starts, so it is already in place when
            ' monitoring completes.
            Dim monitor As New UIC.SingleServiceMonitor
            AddHandler monitor.MonitoringComplete, monitoringCompletedDelegate
            monitor.StartAndMonitorCESProcess(modelSyncRecord, "Resyncing from switch")
        End If
    End Sub

    Public Shared Sub AddSyncActionsToRibbon(ByVal settings As ControlUtilities.UltraToolbar.ToolHelper,
                                             Optional ByVal includeDeleteSchedule As Boolean = False)
        ' Opens a ribbon group that FinishNewGroup closes below; each button uses its SyncKeys
        ' constant as its key.
        settings.BeginNewGroup()
        settings.AddButtonTool(SyncKeys.SyncNow, "Sync", My.Resources.Images.Sync_Redo_32,
                               Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        settings.AddButtonTool(SyncKeys.SyncCancel, "Cancel Sync", My.Resources.Images.Stop_24,
                               Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        ' The flag adds only the Cancel Pending Delete button; Sync and Cancel Sync are always
        ' added.
        If includeDeleteSchedule Then
            settings.AddButtonTool(SyncKeys.SyncCancelPendingDelete, "Cancel Pending Delete",
                                   My.Resources.Images.Fix_Directory_Lines_32,
                                   Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        End If
        ' The group's key and caption are both SyncGroupName.
        settings.FinishNewGroup(SyncKeys.SyncGroupName, SyncKeys.SyncGroupName, False)

    End Sub

    ''' <summary>
    ''' The body is empty, so it does not rebuild DTORequest from e.LastModelResult as the SyncNow
    ''' documentation says a custom delegate must.
    ''' </summary>
    Private Shared Sub ResyncFromSwitchComplete(ByVal sender As Object, ByVal e As UIC.MonitoringCompleteEventArgs)
    End Sub


End Class
