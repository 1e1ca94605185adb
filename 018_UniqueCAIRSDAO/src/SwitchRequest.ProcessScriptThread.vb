''' <summary>
''' Runs one switch script request from start to finish and reports the outcome through a callback.
''' Run files the request through SwitchRequest.Do_NewRequest, then polls its status every five
''' seconds until it reaches a final state or the timeout passes. On timeout it cancels the request.
''' The status, the two messages and the row given to the constructor go back to the callback, and
''' only the failure message may be replaced during the wait. All state is set in the constructor
''' and read by Run and its helpers.
''' </summary>
Public Class ProcessScriptThread
    Private m_scriptTimeOutInSeconds As Long = 120
    ''' <summary>
    ''' Computed once from the seconds field, which must be declared first: 120 seconds gives 120000
    ''' ms. Changing m_scriptTimeOutInSeconds later does not update this value.
    ''' </summary>
    Private m_scriptTimeOutInMilliseconds As Long = 1000 * m_scriptTimeOutInSeconds
    Private m_requestID, m_scriptID, m_switchID As Guid
    Private m_switchParams As DataTable
    Private m_userPrivs As CAIRS.Common.Privileges
    Private m_scriptCompleteCallBack As ScriptProcessCompleteDelegate
    Private m_scriptStatus As DTO.Table.SwitchRequest.ProcessStatus
    Private m_successMessage, m_failureMessage As String
    ''' <summary>
    ''' Handed back to the callback as received, since this class never writes to it.
    ''' </summary>
    Private m_databaseRowToUpdateWhenFinished As DataRow

    Public Sub New(ByVal requestID As Guid, ByVal scriptGuid As Guid, ByVal switchGuid As Guid, ByVal switchParams As DataTable, ByVal userPrivs As CAIRS.Common.Privileges, ByVal scriptCompleteCallBack As ScriptProcessCompleteDelegate _
         , ByVal successMessage As String, ByVal failureMessage As String, ByVal databaseRowToUpdateWhenFinished As DataRow)
        m_requestID = requestID
        m_scriptID = scriptGuid
        m_switchID = switchGuid
        m_switchParams = switchParams
        m_userPrivs = userPrivs
        m_scriptCompleteCallBack = scriptCompleteCallBack
        m_successMessage = successMessage
        m_failureMessage = failureMessage
        m_databaseRowToUpdateWhenFinished = databaseRowToUpdateWhenFinished
    End Sub

    Public Sub Run()
        ' The request must be stored before polling, because every status check looks it up by
        ' m_requestID.
        InsertSwitchRequest(m_requestID, m_scriptID, m_switchID, m_switchParams, m_userPrivs)
        WaitForScriptToComplete()
        ' The callback runs on whatever thread called Run.
        m_scriptCompleteCallBack(m_scriptStatus, m_successMessage, m_failureMessage, m_databaseRowToUpdateWhenFinished)
        ' Aborting the current thread ends Run by raising ThreadAbortException, so nothing else on
        ' that thread continues after the callback.
        System.Threading.Thread.CurrentThread.Abort()
    End Sub

    Private Sub InsertSwitchRequest(ByVal requestID As Guid, ByVal scriptGuid As Guid, ByVal switchGuid As Guid, ByVal switchParams As DataTable, ByVal userPrivs As CAIRS.Common.Privileges)
        Dim p_modelState As New Utilities.ModelState("SwitchRequest.UPDATE.NEWREQUEST")
        p_modelState.HashTable.Add("RequestId", requestID)
        p_modelState.HashTable.Add("ScriptGUID", scriptGuid)
        p_modelState.HashTable.Add("SwitchGUID", switchGuid)
        p_modelState.HashTable.Add("ScriptParameters", switchParams)
        Dim SwitchRequest As New SwitchRequest()
        SwitchRequest.Do_NewRequest(p_modelState, userPrivs)
    End Sub

    Private Sub WaitForScriptToComplete()
        Dim continueWaiting As Boolean = True
        Dim watch As Stopwatch = New Stopwatch
        watch.Start()
        ' Polls about every five seconds, so the 120000 ms limit allows roughly 24 status checks;
        ' a slow status query stretches each cycle.
        While (watch.ElapsedMilliseconds < m_scriptTimeOutInMilliseconds)
            m_scriptStatus = GetScriptStatus()
            Select Case m_scriptStatus
                ' This lower-case cancelled is also the value CancelScript writes on timeout.
                Case Unique.DTO.Table.SwitchRequest.ProcessStatus.cancelled
                    m_failureMessage = "The script was cancelled before it had a chance to run."
                    continueWaiting = False
                    Exit While
                Case Unique.DTO.Table.SwitchRequest.ProcessStatus.Completed
                    continueWaiting = False
                    Exit While
                Case Unique.DTO.Table.SwitchRequest.ProcessStatus.Cancelled
                    continueWaiting = False
                    Exit While
                Case Unique.DTO.Table.SwitchRequest.ProcessStatus.Failed
                    continueWaiting = False
                    ' Appends the error, notification, warning and log text of the request's first
                    ' return row.
                    m_failureMessage = "The script failed with the following messages: " & GetScriptFailureMessage()
                    Exit While
                Case Else

                    System.Threading.Thread.Sleep(5000)
            End Select
        End While
        watch.Stop()
        ' Still true only when the loop ran out of time, since every final status leaves the loop
        ' with it set to false.
        If (continueWaiting) Then
            ' m_scriptStatus keeps the last polled value, so the callback receives that status
            ' rather than the cancelled one written here.
            CancelScript()
            m_failureMessage = "The action did not complete before " & m_scriptTimeOutInSeconds & " seconds.  The action was cancelled."
        End If
    End Sub

    Private Function GetScriptFailureMessage() As String
        Dim switchReq As New SwitchRequest
        Dim returnDataSet As DataSet
        Dim retVal As New CAIRS.Common.Schema.SwitchRequestReturnValue
        Dim logSch As New CAIRS.Common.Schema.SwitchRequestLog
        Dim sb As New System.Text.StringBuilder
        returnDataSet = switchReq.GetScriptErrorMessage(m_requestID)
        ' With no rows the result is empty, and the failure text then holds only its fixed prefix.
        If (Utilities.ADOMod.IsDatasetWithRows(returnDataSet)) Then
            ' Columns are read from both the return-value and the request-log schemas, so
            ' GetScriptErrorMessage must return a table that carries both.
            sb.Append("Error Message: " & returnDataSet.Tables(0).Rows(0)(retVal.Fn(Unique.CAIRS.Common.Schema.SwitchRequestReturnValue.Fields.ErrorMesssage)).ToString & vbCrLf)
            sb.Append("Notification Message: " & returnDataSet.Tables(0).Rows(0)(retVal.Fn(Unique.CAIRS.Common.Schema.SwitchRequestReturnValue.Fields.NotificationMessage)).ToString & vbCrLf)
            sb.Append("Warning Message: " & returnDataSet.Tables(0).Rows(0)(retVal.Fn(Unique.CAIRS.Common.Schema.SwitchRequestReturnValue.Fields.WarningMessage)).ToString & vbCrLf)
            sb.Append("Comm Data: " & returnDataSet.Tables(0).Rows(0)(logSch.Fn(Unique.CAIRS.Common.Schema.SwitchRequestLog.Fields.CommData)).ToString & vbCrLf)
            sb.Append("Event Data: " & returnDataSet.Tables(0).Rows(0)(logSch.Fn(Unique.CAIRS.Common.Schema.SwitchRequestLog.Fields.EventData)).ToString & vbCrLf)
            sb.Append("Trace Data: " & returnDataSet.Tables(0).Rows(0)(logSch.Fn(Unique.CAIRS.Common.Schema.SwitchRequestLog.Fields.TraceData)).ToString & vbCrLf)
        End If
        Return sb.ToString()
    End Function

    Private Sub CancelScript()
        Dim switchRequest As New SwitchRequest
        switchRequest.UpdateRequestStatus(m_requestID, Unique.DTO.Table.SwitchRequest.ProcessStatus.cancelled)
    End Sub

    Private Function GetScriptStatus() As Unique.DTO.Table.SwitchRequest.ProcessStatus
        Dim switchRequest As New SwitchRequest
        Return switchRequest.GetScriptStatusCode(m_requestID)
    End Function

    ''' <summary>
    ''' Signature the caller supplies to receive the final status, both messages and the untouched
    ''' DataRow.
    ''' </summary>
    Public Delegate Sub ScriptProcessCompleteDelegate(ByVal scriptStatus As Unique.DTO.Table.SwitchRequest.ProcessStatus, ByVal successMessage As String, ByVal failureMessage As String, ByVal databaseRowToUpdateWhenFinished As DataRow)
End Class
