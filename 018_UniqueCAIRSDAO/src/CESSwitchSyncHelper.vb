' Runs the "Data Sync" service pass over switch sync log records and provides shared progress and
' cancellation helpers for a running sync. DoSync opens a service log helper and calls
' SyncAllReadyToCompare. That method loads logs whose status is Saved, ReadyForCompare,
' RequestComplete or Cancelled, and VerifyShouldExecute advances or closes each one according to
' its related switch request. Logs that survive go to PerformSync, which can resolve the dump
' range through a nested request before handing off to SwitchSync. The progress region keeps
' shared static state for the whole process: the last cancel check time, the last progress write
' time, the current step text and TotalSteps. UpdateMajorProgress therefore has to set the step
' text before IncrementMajorProcess appends record counts to it.
Imports Unique.CAIRS.Common

Friend Class CESSwitchSyncHelper

  Public Sub DoSync(p_modelState As Utilities.ModelState, userPrivs As Common.Privileges)

    ' The process name is placed in the model state before the log helper is built from that same
    ' model state.
    p_modelState.HashTable("ServiceManagerProcessesName") = "Data Sync"
    ' Using disposes the log helper even when the sync pass throws.
    Using logHelper As New Common.Helpers.DAOCore.Log.ServiceLogHelper(p_modelState, Nothing, True)
      SyncAllReadyToCompare(p_modelState, userPrivs, logHelper)
    End Using
  End Sub

  Private Sub SyncAllReadyToCompare(p_modelState As Utilities.ModelState, userPrivs As Common.Privileges, ByVal processHelper As Common.Helpers.DAOCore.Log.ServiceLogHelper)
    ' hasError gathers per-sync results, so a single summary exception is raised only after the
    ' whole list has been walked.
    Dim hasError = False
    Try
      processHelper.UpdateMessage("Checking for DataSync work", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)

      Dim syncsToCheck = ListSwitchSyncLogReadyForCompare(processHelper)
      If (syncsToCheck.Any = False) Then
        processHelper.UpdateMessage("No DataSync found ready for comparison", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
        ' Leaving here skips the hasError check, which is still False at this point.
        Exit Sub
      End If
      processHelper.UpdateMessage("Found DataSync work, processing", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
      For Each syncToCheck In syncsToCheck
        ' Exceptions are not caught per item. An exception thrown during one sync leaves the loop,
        ' so later logs in the list wait for another pass.
        Dim success = PerformSync(syncToCheck, p_modelState, userPrivs, processHelper)
        hasError = hasError OrElse (Not success)
      Next
      processHelper.UpdateMessage("DataSync work completed processing", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
    Catch ex As Exception
      ' Any exception from listing, status updates or syncing, including cancellation, is wrapped
      ' with the original kept as InnerException.
      Throw New ApplicationException("The sync process has failed.", ex)
    End Try
    If hasError = True Then
      Throw New ApplicationException("One or more syncs failed.")
    End If
  End Sub

  Private Function ListSwitchSyncLogReadyForCompare(ByVal processHelper As Common.Helpers.DAOCore.Log.ServiceLogHelper) As List(Of DTO.Table.SwitchSyncLog.DTOBasic)
    Dim logsToCheck = ListSyncLogToCheck()
    Dim logsToUse As New List(Of DTO.Table.SwitchSyncLog.DTOBasic)(logsToCheck.Count)
    For Each DtoLog In logsToCheck
      ' VerifyShouldExecute writes status changes to the database as a side effect, even for logs
      ' it drops.
      Dim shouldExecute = (VerifyShouldExecute(DtoLog, processHelper))
      If shouldExecute Then
        logsToUse.Add(DtoLog)
      End If
    Next
    Return logsToUse
  End Function
  Private Function VerifyShouldExecute(dtoLog As DTO.Table.SwitchSyncLog.DTOBasic, ByVal processHelper As Common.Helpers.DAOCore.Log.ServiceLogHelper) As Boolean
    ' A log with a null status is closed as Script_Failed, stamped with the time, and dropped.
    If dtoLog.SyncStatus Is Nothing Then
      processHelper.UpdateMessage("Sync status cannot be null.  Sync failed.", DTO.Table.ServiceManagerLogging.NotificationLevel.None)
      UpdateSyncLogStatus(dtoLog, DTO.Table.SwitchSyncLog.SwitchSyncStatus.Script_Failed, True)
      Return False
    End If

    ' Saved and ReadyForCompare logs are checked against their switch request, and RequestComplete
    ' logs pass straight through. Cancelled logs go to the same check, which closes them first.
    ' Any other status matches no Case, so the function returns the default False.
    Select Case CType(dtoLog.SyncStatus, DTO.Table.SwitchSyncLog.SwitchSyncStatus)
      Case DTO.Table.SwitchSyncLog.SwitchSyncStatus.Saved, DTO.Table.SwitchSyncLog.SwitchSyncStatus.ReadyForCompare
        Return UpdateLogAndShouldContinue(dtoLog, processHelper)
      Case DTO.Table.SwitchSyncLog.SwitchSyncStatus.RequestComplete
        Return True
      Case DTO.Table.SwitchSyncLog.SwitchSyncStatus.Cancelled
        Return UpdateLogAndShouldContinue(dtoLog, processHelper)
    End Select
  End Function

  ''' <summary>
  ''' Overload for callers without a log helper. It creates a default ServiceLogHelper for the call
  ''' and disposes it afterwards.
  ''' </summary>
  Friend Shared Function UpdateLogAndShouldContinue(ByVal dtoLog As DTO.Table.SwitchSyncLog.DTOBasic) As Boolean
    Using processHelper As New Common.Helpers.DAOCore.Log.ServiceLogHelper()
      Return UpdateLogAndShouldContinue(dtoLog, processHelper)
    End Using
  End Function

  Private Shared Function UpdateLogAndShouldContinue(ByVal dtoLog As DTO.Table.SwitchSyncLog.DTOBasic, processHelper As Common.Helpers.DAOCore.Log.ServiceLogHelper) As Boolean
    'Check here if requested to cancel.
    If CType(dtoLog.SyncStatus, DTO.Table.SwitchSyncLog.SwitchSyncStatus) = DTO.Table.SwitchSyncLog.SwitchSyncStatus.Cancelled Then
      processHelper.UpdateMessage("Sync cancelled by user request.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
      UpdateSyncLogStatus(dtoLog, DTO.Table.SwitchSyncLog.SwitchSyncStatus.CancelledByUser, True)
      Return False
    End If

    If dtoLog.RequestID Is Nothing Then
      processHelper.UpdateMessage("Record does not have a related switch request.  Sync failed.", DTO.Table.ServiceManagerLogging.NotificationLevel.None)
      UpdateSyncLogStatus(dtoLog, DTO.Table.SwitchSyncLog.SwitchSyncStatus.Script_Failed, True)
      Return False
    End If

    Dim req = LoadRelatedRequest(CType(dtoLog.RequestID, Guid))

    If req Is Nothing Then
      processHelper.UpdateMessage("Related switch request is missing.  Sync failed.", DTO.Table.ServiceManagerLogging.NotificationLevel.None)
      UpdateSyncLogStatus(dtoLog, DTO.Table.SwitchSyncLog.SwitchSyncStatus.Script_Failed, True)
      Return False
    End If

    ' Example: a Saved log whose request is Completed becomes RequestComplete and returns True, so
    ' the same pass syncs it. If its request is InProcess instead, it becomes ReadyForCompare and
    ' waits for a later pass.
    Select Case CType(req.Status, DTO.Table.SwitchRequest.ProcessStatus)
      Case DTO.Table.SwitchRequest.ProcessStatus.Completed
        UpdateSyncLogStatus(dtoLog, DTO.Table.SwitchSyncLog.SwitchSyncStatus.RequestComplete, False)
        Return True
      Case DTO.Table.SwitchRequest.ProcessStatus.CompletedWithWarnings
        UpdateSyncLogStatus(dtoLog, DTO.Table.SwitchSyncLog.SwitchSyncStatus.RequestComplete, False)
        Return True
      Case DTO.Table.SwitchRequest.ProcessStatus.Failed
        processHelper.UpdateMessage("Switch request returned a status of failed.  Sync failed.", DTO.Table.ServiceManagerLogging.NotificationLevel.None)
        UpdateSyncLogStatus(dtoLog, DTO.Table.SwitchSyncLog.SwitchSyncStatus.Script_Failed, True)
        Return False
      Case DTO.Table.SwitchRequest.ProcessStatus.Cancelled
        processHelper.UpdateMessage("Switch request was cancelled.  Script Cancelled.", DTO.Table.ServiceManagerLogging.NotificationLevel.None)
        UpdateSyncLogStatus(dtoLog, DTO.Table.SwitchSyncLog.SwitchSyncStatus.Script_Cancelled, True)
        Return False
      ' In-process requests never sync in this pass. Only a Saved log is promoted; a
      ' ReadyForCompare log is left unchanged.
      Case DTO.Table.SwitchRequest.ProcessStatus.InProcess
        'Make sure also that this is ready to process.
        If CType(dtoLog.SyncStatus, DTO.Table.SwitchSyncLog.SwitchSyncStatus) = DTO.Table.SwitchSyncLog.SwitchSyncStatus.Saved Then
          UpdateSyncLogStatus(dtoLog, DTO.Table.SwitchSyncLog.SwitchSyncStatus.ReadyForCompare, False)
        End If
        Return False
    End Select
    ' Any other request status leaves the log untouched and drops it.
    Return False
  End Function

  Private Shared Function LoadRelatedRequest(requestGUID As Guid) As DTO.Table.SwitchRequest.DTOBasic
    Using loadReq = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.SwitchRequest.DTOBasic)()
      Return loadReq.TryLoadDataByGuid(requestGUID)
    End Using
  End Function

  ''' <summary>
  ''' The new status is written immediately. The completion time is stamped only for the terminal
  ''' outcomes in this class (Script_Failed, CancelledByUser, Script_Cancelled), not when moving to
  ''' RequestComplete or ReadyForCompare.
  ''' </summary>
  Private Shared Sub UpdateSyncLogStatus(ByVal dtoLog As DTO.Table.SwitchSyncLog.DTOBasic,
                                         newStatus As DTO.Table.SwitchSyncLog.SwitchSyncStatus, alsoSetCompletedDate As Boolean)
    dtoLog.SyncStatus = CType(newStatus, Integer)
    If alsoSetCompletedDate = True Then
      dtoLog.DateTime = Date.Now
    End If
    UpdateSyncLog(dtoLog)
  End Sub
  Private Shared Sub UpdateSyncLog(ByVal dtoLog As DTO.Table.SwitchSyncLog.DTOBasic)
    Using updateCmd = New CoreBase.Root.DAOCore.DAODataCommand.StandardUpdate(Of DTO.Table.SwitchSyncLog.DTOBasic)()
      updateCmd.Update(dtoLog)
    End Using
  End Sub

  Private Function ListSyncLogToCheck() As List(Of DTO.Table.SwitchSyncLog.DTOBasic)
    Dim schema As New DTO.Table.SwitchSyncLog.SchemaName()
    Dim args = CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists()

    ' The four status tests share one OR group, so a log matches when its status equals any of
    ' them. The values are compared as bytes.
    Dim grp = args.SearchGroup.AddNewGroup(Utilities.Search.SearchOperator.OR)

    grp.AddItemToSearch(New Utilities.Search.Item(schema.FnSyncStatus(False), "=", CByte(DTO.Table.SwitchSyncLog.SwitchSyncStatus.Saved), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
    grp.AddItemToSearch(New Utilities.Search.Item(schema.FnSyncStatus(False), "=", CByte(DTO.Table.SwitchSyncLog.SwitchSyncStatus.ReadyForCompare), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
    grp.AddItemToSearch(New Utilities.Search.Item(schema.FnSyncStatus(False), "=", CByte(DTO.Table.SwitchSyncLog.SwitchSyncStatus.RequestComplete), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
    grp.AddItemToSearch(New Utilities.Search.Item(schema.FnSyncStatus(False), "=", CByte(DTO.Table.SwitchSyncLog.SwitchSyncStatus.Cancelled), DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))

    Using loadList = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByCriteria(Of DTO.Table.SwitchSyncLog.DTOBasic)(args)
      Return loadList.LoadAll()
    End Using
  End Function

  Private Function PerformSync(dtoLog As DTO.Table.SwitchSyncLog.DTOBasic, p_modelState As Utilities.ModelState,
                               userPrivs As Common.Privileges, processHelper As Common.Helpers.DAOCore.Log.ServiceLogHelper) As Boolean

    Dim switchStopwatch = New Stopwatch()
    switchStopwatch.Start()

    ' SyncParameters carries the dump range. A null, empty or "X" value (any case) skips the
    ' prefix lookup and is passed on as it is.
    Dim switchDumpRange As String = dtoLog.SyncParameters

    If Not String.IsNullOrEmpty(switchDumpRange) AndAlso UCase(switchDumpRange) <> "X" Then

      ' A nested "WindowService.GetCairsSwitchPrefix" request runs through DAOEntry with the same
      ' privileges. Its "DumpRange" output replaces the local value.
      Using swPrefixMS = New Utilities.ModelState("WindowService.GetCairsSwitchPrefix")
        swPrefixMS.HashTable.Add("DumpRange", switchDumpRange)
        swPrefixMS.HashTable.Add("SwitchGUID", dtoLog.SwitchGUID)
        swPrefixMS.HashTable.Add("CairsDialPrefix", True)
        DAOEntry.ProcessRequest(swPrefixMS, userPrivs)
        switchDumpRange = CType(swPrefixMS.HashTable("DumpRange"), String)
      End Using
    End If

    ' The sync request reuses the log's own GUID, switch, type and project fields. The adjusted
    ' dump range travels under "SwitchDataSync.SyncDetails".
    Using mS As Unique.Utilities.ModelState = New Utilities.ModelState("SwitchSync.SELECT.SyncFromExistingReport")
      mS.HashTable.Add("GUID", dtoLog.GUID)
      mS.HashTable.Add("SwitchGUID", dtoLog.SwitchGUID)
      mS.HashTable.Add("SwitchType", dtoLog.SwitchType)
      mS.HashTable.Add("SyncType", dtoLog.SyncType)
      mS.HashTable.Add("SwitchDataSync.SyncProjectGuid", dtoLog.SyncProjectGUID)
      mS.HashTable.Add("SwitchDataSync.SyncDetails", switchDumpRange) ''this field contain the switch dump range
      PerformSingleSync(mS, userPrivs, processHelper)
    End Using

    ' The logged time covers both the prefix lookup and the sync, and is written at Diagnostic
    ' level.
    switchStopwatch.Stop()
    processHelper.UpdateMessage("Total Time Span: " & switchStopwatch.Elapsed.ToString, DTO.Table.ServiceManagerLogging.NotificationLevel.Diagnostic)
    processHelper.UpdateMessage("Total Milliseconds: " & switchStopwatch.ElapsedMilliseconds.ToString, DTO.Table.ServiceManagerLogging.NotificationLevel.Diagnostic)
    Return True
  End Function

  Private Sub PerformSingleSync(p_modelState As Utilities.ModelState, userPrivs As Common.Privileges, ByVal processHelper As Common.Helpers.DAOCore.Log.ServiceLogHelper)
    Dim switchSyncAction = New SwitchSync
    switchSyncAction.Do_SyncFromExistingFile(p_modelState, userPrivs, processHelper)
  End Sub

#Region "ThrowErrorIfSyncCancelled"

  ''' <summary>
  ''' Shared by all callers in the process. It holds the time of the last check that found the sync
  ''' not cancelled, and is used to throttle reloads.
  ''' </summary>
  Private Shared m_lastCancelCheck As Nullable(Of Date)

  ''' <summary>
  ''' Checks cancellation for a log GUID; an empty GUID means there is no log to check. After a
  ''' check passes, further calls reload the record at most once per five-second window.
  ''' </summary>
  Public Shared Sub ThrowErrorIfSyncCancelled(syncLogGuid As Guid)
    If syncLogGuid = Guid.Empty Then
      Exit Sub
    End If

    If TimePassedToUpdateLog(m_lastCancelCheck) = False Then
      Exit Sub
    End If


    Using loadLogRecord = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.SwitchSyncLog.DTOBasic)()
      Dim logDTO = loadLogRecord.TryLoadDataByGuid(syncLogGuid)
      ThrowErrorIfSyncCancelled(logDTO)
    End Using
  End Sub
  ''' <summary>
  ''' A null time always allows the check. Otherwise, 4 seconds after the last check DateDiff gives
  ''' 4, which is below 5, so the check is skipped; at 5 seconds or more it proceeds.
  ''' </summary>
  Private Shared Function TimePassedToUpdateLog(checkTime As Nullable(Of Date)) As Boolean
    If checkTime IsNot Nothing Then
      If DateDiff(DateInterval.Second, checkTime.Value, Date.Now) < 5 Then
        Return False
      End If
    End If
    Return True
  End Function

  ''' <summary>
  ''' Throws ActionCancelledException when the status is Cancelled. Otherwise it records the check
  ''' time, which also restarts the throttle of the GUID overload, because the progress methods call
  ''' this overload directly.
  ''' </summary>
  Public Shared Sub ThrowErrorIfSyncCancelled(dtoLog As DTO.Table.SwitchSyncLog.DTOBasic)
    Dim status = Common.Helpers.SwitchSync.SyncDataHelper.GetSyncStatusFromLogDTO(dtoLog, DTO.Table.SwitchSyncLog.SwitchSyncStatus.Running)
    If status = DTO.Table.SwitchSyncLog.SwitchSyncStatus.Cancelled Then
      Throw New Global.Unique.CoreBase.Exceptions.ActionCancelledException("Sync Cancelled by User")
    Else
      m_lastCancelCheck = Date.Now
    End If
  End Sub
#End Region

#Region "IncrementProcessStep"

  ''' <summary>
  ''' Used only in the step text and defaults to 0, so callers set it before reporting steps.
  ''' </summary>
  Public Shared Property TotalSteps As Integer

  ''' <summary>
  ''' Holds the latest step text. IncrementMajorProcess appends record counts to it, so it stays
  ''' empty until UpdateMajorProgress runs.
  ''' </summary>
  Private Shared Property CurrentMajorProcess As String
  Private Shared m_lastIncrementTime As Nullable(Of Date)
  ''' <summary>
  ''' Example: step 2 with TotalSteps 5 and the title "Load" gives "Performing Sync - Step 2 of 5 -
  ''' Load". That text is written to the log's SyncDetails and to a new detail row. This method is
  ''' not throttled: each call checks for cancellation before writing.
  ''' </summary>
  Public Shared Sub UpdateMajorProgress(syncLogGuid As Guid, stepNumber As Integer, processTitle As String, performance As PerformanceWatch)
    If syncLogGuid = Guid.Empty Then
      Exit Sub
    End If
    Dim newProgress = "Performing Sync - Step " & stepNumber.ToString
    newProgress &= " of " & TotalSteps.ToString
    newProgress &= " - " & processTitle
    CurrentMajorProcess = newProgress

    Using loadLog = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.SwitchSyncLog.DTOBasic)()
      Dim logDTO = loadLog.TryLoadDataByGuid(syncLogGuid)
      ThrowErrorIfSyncCancelled(logDTO)
      logDTO.SyncDetails = newProgress
      UpdateLogRecord(logDTO)
    End Using
    ' The detail row is added only after the cancellation check passes, so a cancelled sync throws
    ' without adding it.
    InsertSyncDetailRecord(syncLogGuid, newProgress, performance)
  End Sub

  ''' <summary>
  ''' Each call adds a new detail row stamped with the current time. When a PerformanceWatch is
  ''' given, its timer wraps only the insert.
  ''' </summary>
  Public Shared Sub InsertSyncDetailRecord(syncLogGuid As Guid, updateText As String, performance As PerformanceWatch)
    If syncLogGuid = Guid.Empty Then
      Exit Sub
    End If
    If performance IsNot Nothing Then
      performance.StartTimer("Insert Sync Log Detail Record")
    End If
    Using insertDetailRecord = New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.SwitchSyncLogDetails.DTOBasic)()
      Dim newDetailRecord = insertDetailRecord.NewDTO()
      newDetailRecord.SwitchSyncLogGUID = syncLogGuid
      newDetailRecord.Details = updateText
      newDetailRecord.TimeofMessage = Date.Now
      insertDetailRecord.Insert(newDetailRecord)
    End Using
    If performance IsNot Nothing Then
      performance.StopTimer("Insert Sync Log Detail Record")
    End If
  End Sub

  ''' <summary>
  ''' Writes are throttled to one per five seconds, and calls in between do nothing, not even a
  ''' cancellation check. Example: record 150 of 1000 gives "&lt;step text&gt; (Processing 150 of
  ''' 1000)"; with no total it gives "(Processing 150)".
  ''' </summary>
  Public Shared Sub IncrementMajorProcess(syncLogGuid As Guid, recordNumber As Long, totalRecords As Nullable(Of Long))
    If syncLogGuid = Guid.Empty Then
      Exit Sub
    End If
    If TimePassedToUpdateLog(m_lastIncrementTime) = True Then
      Using loadLog = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.SwitchSyncLog.DTOBasic)()
        Dim logDTO = loadLog.TryLoadDataByGuid(syncLogGuid)
        ThrowErrorIfSyncCancelled(logDTO)
        Dim newProgress = CurrentMajorProcess & " (Processing " & recordNumber.ToString
        If totalRecords IsNot Nothing Then
          newProgress &= " of " & totalRecords.ToString
        End If
        newProgress &= ")"
        logDTO.SyncDetails = newProgress
        UpdateLogRecord(logDTO)
        ' The throttle time is set only after a successful write, so a cancellation throw leaves
        ' it unchanged.
        m_lastIncrementTime = Date.Now
      End Using
    End If
  End Sub

  Private Shared Sub UpdateLogRecord(dtoLog As DTO.Table.SwitchSyncLog.DTOBasic)
    Using updateLog = New CoreBase.Root.DAOCore.DAODataCommand.StandardUpdate(Of DTO.Table.SwitchSyncLog.DTOBasic)()
      updateLog.Update(dtoLog)
    End Using
  End Sub
#End Region

End Class
