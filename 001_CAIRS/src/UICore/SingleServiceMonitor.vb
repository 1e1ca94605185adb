' Shows a notification window that follows a CES service-manager process by sending asynchronous
' controller requests. It can first ask the process to run and then poll until the process starts
' and finishes. It can instead poll an already running process with MonitorMode on, or pick up a
' process a controller call has already requested through MonitorProcessIfAny. Each request is a
' ModelState built by CreateModel, and a sub-action entry tells the server which step to perform.
' Each completion handler issues the next request, so polling goes on until a final status, an
' error, or the window is closed. Instances started by MonitorProcessIfAny are held in a static
' dictionary keyed by the model's GUID.
Imports Unique.Utilities
Imports System.ComponentModel

Namespace UICore
    ''' <summary>
    ''' Resonsible for notifying the user of CES Processes which are running/finished etc.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class SingleServiceMonitor

#Region "monitor any call CES started process in Controller"
        ''' <summary>
        ''' Holding the monitor here keeps it and its pending async callbacks referenced. A GUID
        ''' already present is not monitored a second time.
        ''' </summary>
        Private Shared m_dictRunning As Dictionary(Of System.Guid, SingleServiceMonitor) = New Dictionary(Of Guid, SingleServiceMonitor)()

        ''' <summary>
        ''' The controller object should call this to look for 
        ''' </summary>
        ''' <param name="modelToCheck"></param>
        ''' <remarks></remarks>
        Public Shared Sub MonitorProcessIfAny(modelToCheck As ModelState)
            ' Only models that carry a non-empty sub-action entry start monitoring. Any other
            ' model returns without side effects.
            Dim subActionName As String = TryGetSubAction(modelToCheck)
            If String.IsNullOrEmpty(subActionName) Then
                Return
            End If
            'we have a sub action to monitor
            Dim guid As Guid = GuidHelper.ObjectToGuid(modelToCheck.HashTable(GuidKey))

            If Not m_dictRunning.ContainsKey(guid) Then
                'only start if not started
                Dim monitor As SingleServiceMonitor = New SingleServiceMonitor()
                monitor.DoMonitorStartedProcess(modelToCheck)
                'keep track of objects so they are not released
                m_dictRunning(guid) = monitor
            End If
        End Sub

#End Region

        ''' <summary>
        ''' Copied unchanged into each MonitoringComplete event so a subscriber can tell which
        ''' request finished.
        ''' </summary>
        Public Property CustomData As Object

        Private m_frmNotify As FrmCoreServiceMonitor

#Region "completed event"
        ''' <summary>
        ''' Raised on Completed, Failed and Cancelled statuses. In MonitorMode polling continues
        ''' after Completed or Cancelled, so the event can be raised more than once.
        ''' </summary>
        Public Event MonitoringComplete As MonitoringCompleted
        ''' <summary>
        ''' The monitored process has completed.
        ''' </summary>
        ''' <param name="statusDTO"></param>
        ''' <remarks></remarks>
        Private Sub OnMonitoringComplete(statusDTO As Unique.DTO.Table.ServiceManagerStatus.DTOBasic)
            Dim e As MonitoringCompleteEventArgs = New MonitoringCompleteEventArgs()
            e.StatusDTO = statusDTO
            e.CustomData = CustomData
            RaiseEvent MonitoringComplete(Me, e)
        End Sub
#End Region

#Region "monitor mode vs. start and monitor"
        ''' <summary>
        ''' Set True only by DoMonitorExistingCESProcess. It keeps polling after a finished run and
        ''' stops the window from closing itself.
        ''' </summary>
        Private Property MonitorMode As Boolean
#End Region

#Region "general fields"
        Private Property ProcessDisplayName As String
        Private Property ActionKeyManageProcess As String
        Private Property ProcessKey As String

        ''' <summary>
        ''' Does nothing once the window has been closed or disposed, so late async completions
        ''' cannot reopen it.
        ''' </summary>
        Private Sub UpdateProgress(newStatusMessage As String)
            If ShouldStopMonitoring() Then
                Return
            End If
            m_frmNotify.ShowProgress(ProcessDisplayName, newStatusMessage)

        End Sub
        ''' <summary>
        ''' Keyed by KeyInModelState, so adding an item with the same key replaces the earlier one.
        ''' Items are read only when CreateModel builds a new model, and later polls reuse that
        ''' model. An item added after monitoring has begun is therefore not sent.
        ''' </summary>
        Private Property LstAddedKeys As Dictionary(Of String, UniqueModelStateItem) = New Dictionary(Of String, UniqueModelStateItem)()
        Public Sub AddModelStateItem(item As UniqueModelStateItem)
            If LstAddedKeys Is Nothing Then
                LstAddedKeys = New Dictionary(Of String, UniqueModelStateItem)()
            End If
            LstAddedKeys(item.KeyInModelState) = item
        End Sub

        Private Sub UpdateProgress(statusDTO As Unique.DTO.Table.ServiceManagerStatus.DTOBasic)
            If ShouldStopMonitoring() Then
                Return
            End If
            m_frmNotify.ShowProgress(ProcessDisplayName, statusDTO)
        End Sub
        ''' <summary>
        ''' Returns True whenever an exception exists, telling the caller to stop. The error is
        ''' shown only while the window is still open. It returns False only for Nothing.
        ''' </summary>
        Private Function ManageExceptionIfAny(ex As Exception) As Boolean
            If ex Is Nothing Then
                Return False
            ElseIf ShouldStopMonitoring() Then
                Return True
            End If
            m_frmNotify.ShowError(ex)
            Return True
        End Function
#End Region

#Region "start and monitor process"
        ''' <summary>
        ''' Its entries are copied last in CreateModel, so they override any key CreateModel set
        ''' itself.
        ''' </summary>
        Private InitialModelState As ModelState

        ''' <summary>
        ''' Start the process, copy all settings from the initial model state except override action with manage process
        ''' </summary>
        ''' <param name="p_modelState"></param>
        ''' <param name="p_processDisplayName"></param>
        ''' <remarks></remarks>
        Public Sub StartAndMonitorCESProcess(p_modelState As ModelState, p_processDisplayName As String)
            ' Assigned before delegating so the start request built in SetServiceToRunNow carries
            ' every entry of the caller's model.
            InitialModelState = p_modelState
            StartAndMonitorCESProcess(p_modelState.ActionKey, p_processDisplayName)
        End Sub

        ''' <summary>
        ''' Start and monitor a CES procses
        ''' </summary>
        ''' <param name="p_actionKeyManageProcess"></param>
        ''' <param name="p_processDisplayName"></param>
        ''' <remarks></remarks>
        Public Sub StartAndMonitorCESProcess(p_actionKeyManageProcess As String, p_processDisplayName As String)
            ' An empty process key means CreateModel adds no process-name entry. The action alone
            ' identifies the process.
            DoStartAndMonitorCESProcess(String.Empty, p_actionKeyManageProcess, p_processDisplayName)
        End Sub

        ''' <summary>
        ''' Start and monitor a CES procses by process key, using standard ServiceManagerRuntime.UPDATE.ManageCESProcess action
        ''' </summary>
        ''' <param name="p_processKey"></param>
        ''' <remarks></remarks>
        Public Sub StartAndMonitorCESProcess(p_processKey As String)
            ' The process key also serves as the window's display name.
            DoStartAndMonitorCESProcess(p_processKey, "ServiceManagerRuntime.UPDATE.ManageCESProcess", p_processKey)
        End Sub

        Private Sub DoMonitorStartedProcess(modelToCheck As ModelState)
            MonitorMode = False
            ActionKeyManageProcess = modelToCheck.ActionKey
            InitialModelState = modelToCheck
            ProcessKey = Nothing
            If modelToCheck.HashTable(ProcessNameKey) IsNot Nothing Then
                ProcessKey = modelToCheck.HashTable(ProcessNameKey).ToString()
            End If

            ProcessDisplayName = Nothing
            If modelToCheck.HashTable(ProcessDisplayNameKey) IsNot Nothing Then
                ProcessDisplayName = modelToCheck.HashTable(ProcessDisplayNameKey).ToString()
            End If
            m_frmNotify = New FrmCoreServiceMonitor()
            ' The sub-action passed here is replaced in turn, first by modelToCheck's own
            ' sub-action copied from InitialModelState, then by VerifyProcessHasStarted in
            ' WaitForServiceToStart.
            Dim model As Unique.Utilities.ModelState = CreateModel(ProcessKey)
            model.LogAction = False
            ' If the original controller call failed, the error is shown and no polling starts.
            If ManageExceptionIfAny(modelToCheck.Exception) Then
                Return
            End If
            UpdateProgress("Process request sent.  Waiting for process to start.")
            WaitForServiceToStart(model)
        End Sub
        Private Sub DoStartAndMonitorCESProcess(p_processKey As String, p_actionKeyManageProcess As String, p_processDisplayName As String)
            MonitorMode = False

            ProcessKey = p_processKey
            ActionKeyManageProcess = p_actionKeyManageProcess
            ProcessDisplayName = p_processDisplayName

            m_frmNotify = New FrmCoreServiceMonitor()
            UpdateProgress("Initializing")
            ' Permission is checked before any server request. On failure only the error is shown
            ' and nothing is sent.
            If Not Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed(ActionKeyManageProcess) Then
                m_frmNotify.ShowError(New UniqueException("You do not have permission to start the process, " + ProcessDisplayName + ".  You do not have permission to perform the action, " + GetActionKeyFriendlyName()))
            Else
                SetServiceToRunNow()
            End If
        End Sub

        ''' <summary>
        ''' Monitor a CES procses which is running.
        ''' </summary>
        ''' <param name="p_actionKeyManageProcess"></param>
        ''' <param name="p_processDisplayName"></param>
        ''' <remarks></remarks>
        Public Sub MonitorExistingCESProcess(p_actionKeyManageProcess As String, p_processDisplayName As String)
            DoMonitorExistingCESProcess(String.Empty, p_actionKeyManageProcess, p_processDisplayName)
        End Sub

        ''' <summary>
        ''' Monitor a CES procses which is running by process key, using standard ServiceManagerRuntime.UPDATE.ManageCESProcess action
        ''' </summary>
        ''' <param name="p_processKey"></param>
        ''' <remarks></remarks>
        Public Sub MonitorExistingCESProcess(p_processKey As String)
            DoMonitorExistingCESProcess(p_processKey, "ServiceManagerRuntime.UPDATE.ManageCESProcess", p_processKey)
        End Sub

        Private Sub DoMonitorExistingCESProcess(p_processKey As String, p_actionKeyManageProcess As String, p_processDisplayName As String)
            ' Starting is skipped and polling goes straight to the status loop. Because
            ' MonitorMode is True, the window stays open across runs.
            MonitorMode = True

            ProcessKey = p_processKey
            ActionKeyManageProcess = p_actionKeyManageProcess
            ProcessDisplayName = p_processDisplayName

            m_frmNotify = New FrmCoreServiceMonitor()
            UpdateProgress("Initializing")
            If Not Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed(ActionKeyManageProcess) Then
                m_frmNotify.ShowError(New UniqueException("You do not have permission to start the process, " + p_processDisplayName + ".  You do not have permission to perform the action, " + GetActionKeyFriendlyName()))
            Else
                WaitForServiceToFinish()
            End If
        End Sub


        ''' <summary>
        ''' Returns the action key unchanged, so the permission messages show the raw key.
        ''' </summary>
        Private Function GetActionKeyFriendlyName() As String
            Return ActionKeyManageProcess
        End Function

        ''' <summary>
        ''' HashTable keys of the ModelState exchanged with the controller. The sub-action, started
        ''' flag and status entries drive the polling loop.
        ''' </summary>
        Private Const ProcessNameKey As String = "ServiceManagerProcessesName"
        Private Const ProcessDisplayNameKey As String = "ServiceManagerProcessesDisplayName"
        Private Const SubActionKey As String = "CESMonitor.SubActionName"
        Private Const GuidKey As String = "GUID"
        Private Const StatusKey As String = "ServiceManagerStatus"
        Private Const ProcessStartedKey As String = "CESMonitor.ProcessHasStarted"

        ''' <summary>
        ''' Builds a model in this order: sub-action, process key, display name, the added items
        ''' that pass ShouldIncludeItem, then every InitialModelState entry. Later writes win, so if
        ''' InitialModelState holds SubActionKey "X", the result carries "X" rather than
        ''' subActionName.
        ''' </summary>
        Private Function CreateModel(subActionName As String) As Unique.Utilities.ModelState
            Dim model As Unique.Utilities.ModelState = New Unique.Utilities.ModelState(ActionKeyManageProcess)
            SetSubAction(model, subActionName)
            If Not String.IsNullOrEmpty(ProcessKey) Then
                model.HashTable(ProcessNameKey) = ProcessKey
            End If
            If Not String.IsNullOrEmpty(ProcessDisplayName) Then
                model.HashTable(ProcessDisplayNameKey) = ProcessDisplayName
            End If
            If LstAddedKeys IsNot Nothing Then
                For Each pair As KeyValuePair(Of String, UniqueModelStateItem) In LstAddedKeys
                    Dim item As UniqueModelStateItem = pair.Value
                    If Not item.ShouldIncludeItem() Then
                        Continue For
                    End If
                    model.HashTable(item.KeyInModelState) = item.ValueInModelState
                Next
            End If
            If Not (InitialModelState Is Nothing) Then
                For Each eachKeyAndValue As Object In InitialModelState.HashTable
                    Dim de As System.Collections.DictionaryEntry = CType(eachKeyAndValue, System.Collections.DictionaryEntry)
                    model.HashTable(de.Key) = de.Value
                Next
            End If
            Return model
        End Function
        ''' <summary>
        ''' Returns Nothing when the entry is absent. Otherwise it returns the entry's ToString
        ''' value.
        ''' </summary>
        Private Shared Function TryGetSubAction(modelCES As ModelState) As String
            Dim subAction As String = Nothing
            If modelCES.HashTable(SubActionKey) IsNot Nothing Then
                subAction = modelCES.HashTable(SubActionKey).ToString()
            End If
            Return subAction
        End Function
        Private Sub SetSubAction(modelCES As ModelState, subActionName As String)
            modelCES.HashTable(SubActionKey) = subActionName

        End Sub
        ''' <summary>
        ''' First server request of the start path. Its completion handler begins the
        ''' start-verification loop.
        ''' </summary>
        Private Sub SetServiceToRunNow()
            Dim model As Unique.Utilities.ModelState = CreateModel("SetProcessToRunNow")
            WinController.TransferControlAsync(model, New Unique.CoreBase.Root.Interfaces.TransferControlAsyncCompleted(AddressOf SetServiceToRunNowCompleted))
        End Sub
        Private Sub SetServiceToRunNowCompleted(sender As Object, modelCES As Unique.Utilities.ModelState)
            ' Logging is turned off on the returned model, which every later poll reuses.
            modelCES.LogAction = False
            If ManageExceptionIfAny(modelCES.Exception) Then
                Return
            End If

            UpdateProgress("Process request sent.  Waiting for process to start.")
            WaitForServiceToStart(modelCES)
        End Sub
        ''' <summary>
        ''' The same model is sent again with only its sub-action changed. Nothing in this class
        ''' waits between polls, so the next request goes out as soon as the previous one completes.
        ''' </summary>
        Private Sub WaitForServiceToStart(modelCES As Unique.Utilities.ModelState)
            If ShouldStopMonitoring() Then
                Return
            End If
            SetSubAction(modelCES, "VerifyProcessHasStarted")
            WinController.TransferControlAsync(modelCES, New Unique.CoreBase.Root.Interfaces.TransferControlAsyncCompleted(AddressOf WaitForServiceToStartCompleted))
        End Sub
        Private Sub WaitForServiceToStartCompleted(sender As Object, modelCES As Unique.Utilities.ModelState)
            If ManageExceptionIfAny(modelCES.Exception) Then
                Return
            End If
            ' A missing or unconvertible flag counts as not started, which leads to another poll.
            Dim hasStarted As Boolean = ConvHelper.TryBoolean(modelCES.HashTable(ProcessStartedKey), False)
            If hasStarted Then
                UpdateProgress("Process started.  Waiting for process to complete.")
                WaitForServiceToFinish(modelCES)
            Else
                UpdateProgress("Waiting for process to start.  Last checked at " + FormatDateTime(Now, DateFormat.ShortTime))
                WaitForServiceToStart(modelCES)
            End If
        End Sub
        ''' <summary>
        ''' Builds a fresh model for the monitor-existing path. Its empty sub-action is overwritten
        ''' with CheckProcessStatus at once.
        ''' </summary>
        Private Sub WaitForServiceToFinish()
            If ShouldStopMonitoring() Then
                Return
            End If
            Dim modelCES As Unique.Utilities.ModelState = CreateModel(String.Empty)
            WaitForServiceToFinish(modelCES)
        End Sub
        ''' <summary>
        ''' No stop check happens before sending. The completion handler checks instead, so one
        ''' request may still go out after the window closes.
        ''' </summary>
        Private Sub WaitForServiceToFinish(modelCES As Unique.Utilities.ModelState)
            SetSubAction(modelCES, "CheckProcessStatus")
            WinController.TransferControlAsync(modelCES, New Unique.CoreBase.Root.Interfaces.TransferControlAsyncCompleted(AddressOf WaitForServiceToFinishCompleted))
        End Sub
        Private Sub WaitForServiceToFinishCompleted(sender As Object, modelCES As Unique.Utilities.ModelState)
            modelCES.LogAction = False
            ' The stop check comes before the exception check, so closing the window ends the loop
            ' without showing an error.
            If ShouldStopMonitoring() Then
                Return
            End If
            If ManageExceptionIfAny(modelCES.Exception) Then
                Return
            End If
            Dim serviceManagerStatus As Unique.DTO.Table.ServiceManagerStatus.DTOBasic = CType(modelCES.HashTable(StatusKey), Unique.DTO.Table.ServiceManagerStatus.DTOBasic)
            ' A null LastReportedStatus is treated as Unknown and falls to Case Else, which shows
            ' an error and stops polling.
            Select Case CType(If(serviceManagerStatus.LastReportedStatus, CByte(Unique.DTO.Table.ServiceManagerLogging.StatusOption.Unknown)), Unique.DTO.Table.ServiceManagerLogging.StatusOption)
                ' The window closes after a delay only outside MonitorMode. In MonitorMode the
                ' same model keeps polling for the process's next run.
                Case Unique.DTO.Table.ServiceManagerLogging.StatusOption.Completed
                    Dim statusMsg As String = "Process completed successfully"
                    If serviceManagerStatus.DateLastCompleted.HasValue Then
                        statusMsg &= " on " & serviceManagerStatus.DateLastCompleted.Value.Date & " at " & serviceManagerStatus.DateLastCompleted.Value.TimeOfDay.ToString()
                    End If

                    UpdateProgress(statusMsg)
                    CloseProgressWindowAfterDelay()
                    OnMonitoringComplete(serviceManagerStatus)
                    If MonitorMode Then
                        WaitForServiceToFinish(modelCES)
                    End If

                ' Failed shows an error and raises the event. No further request is sent, and the
                ' window stays open with the error.
                Case Unique.DTO.Table.ServiceManagerLogging.StatusOption.Failed
                    ManageExceptionIfAny(New UniqueException("The process has failed.  Please contact your system administrator for assistance."))
                    OnMonitoringComplete(serviceManagerStatus)

                Case Unique.DTO.Table.ServiceManagerLogging.StatusOption.Paused
                    UpdateProgress("Process paused.  Execution will not resume until the next scheduled time.")
                    WaitForServiceToFinish(modelCES)

                ' Disabled shows an error and stops polling without raising MonitoringComplete.
                Case Unique.DTO.Table.ServiceManagerLogging.StatusOption.Disabled
                    ManageExceptionIfAny(New UniqueException("Process disabled.  Unable to run process."))

                ' Progress details come from the status DTO itself rather than a fixed message.
                Case Unique.DTO.Table.ServiceManagerLogging.StatusOption.Processing
                    UpdateProgress(serviceManagerStatus)
                    WaitForServiceToFinish(modelCES)

                ' Treated the same as Completed: delayed close outside MonitorMode, the event is
                ' raised, and polling continues in MonitorMode.
                Case Unique.DTO.Table.ServiceManagerLogging.StatusOption.Cancelled
                    Dim statusMsg As String = "Process cancelled by system administrator"
                    If serviceManagerStatus.DateLastCompleted.HasValue Then
                        statusMsg &= " on " & serviceManagerStatus.DateLastCompleted.Value.Date & " at " & serviceManagerStatus.DateLastCompleted.Value.TimeOfDay.ToString()
                    End If

                    UpdateProgress(statusMsg)
                    CloseProgressWindowAfterDelay()
                    OnMonitoringComplete(serviceManagerStatus)
                    If MonitorMode Then
                        WaitForServiceToFinish(modelCES)
                    End If

                Case Else
                    ManageExceptionIfAny(New UniqueException("Unknown process status.  Unable to track process."))
            End Select
        End Sub
        Private Sub CloseProgressWindowAfterDelay()
            If MonitorMode Then
                'Because we are monitoring the window may be displayed here for a long time so don't close
                Return
            End If
            ' The 5000 ms wait runs on a worker thread so the UI stays responsive. StopMonitoring
            ' runs from RunWorkerCompleted.
            Dim bw As BackgroundWorker = New BackgroundWorker()
            AddHandler bw.DoWork, AddressOf CloseProgressWindowAfterDelay_WaitDoWorkAsync
            AddHandler bw.RunWorkerCompleted, AddressOf CloseProgressWindowAfterDelay_RunWorkerCompleted
            bw.RunWorkerAsync()
        End Sub
        Private Sub CloseProgressWindowAfterDelay_WaitDoWorkAsync(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
            System.Threading.Thread.Sleep(5000)
        End Sub
        Private Sub CloseProgressWindowAfterDelay_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
            Dim bw As BackgroundWorker = CType(sender, BackgroundWorker)
            bw.Dispose()
            StopMonitoring()
        End Sub
        ''' <summary>
        ''' Clearing the field makes ShouldStopMonitoring return True, so any request still in
        ''' flight ends the loop when it completes. Callers can use this to cancel monitoring.
        ''' </summary>
        Public Sub StopMonitoring()
            If m_frmNotify Is Nothing Then
                Return
            End If
            If Not m_frmNotify.IsDisposed Then
                m_frmNotify.Close()
            End If
            m_frmNotify = Nothing
        End Sub
        ''' <summary>
        ''' The window doubles as the stop signal: once it is missing or disposed, every polling
        ''' step and progress update stops.
        ''' </summary>
        Private Function ShouldStopMonitoring() As Boolean
            If m_frmNotify Is Nothing Then Return True
            If m_frmNotify.IsDisposed Then Return True
            Return False
        End Function


#End Region


    End Class

End Namespace
