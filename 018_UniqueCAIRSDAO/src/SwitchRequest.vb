' Stores and tracks requests that run a script against a switch. Each request row links a switch,
' a script and a user, and carries a process status; it also has parameter rows and a return-value
' row. ManageCustomActionKey reads the action key on a ModelState and sends it to a handler.
' Handlers get their inputs from ModelState.HashTable (for example "RequestId", "SwitchGUID" and
' "ScriptsToRun") and write their results back into it ("ReturnValue", "StatusMsg", "ErrorMsg").
' When a request is submitted, its row is inserted first, then its parameter rows, and only then
' is its status set. The on-demand web service path marks the request in process before the call
' and marks it completed or failed afterwards. It then records a return-value row, and for sync
' requests it uploads the dump report and moves the sync log forward.
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports System.Text.RegularExpressions
Imports Unique.Lib.Model
Imports Unique.Lib.Model.Display
Imports Unique.CAIRS.Common.Display
Imports Unique.ASI
Imports Newtonsoft.Json
Imports Unique.ASI.Models

''' <summary>
''' Standard list, insert, update and delete work comes from DAOBase, configured by Settings; this
''' class adds the custom action keys and the request, parameter and status handling.
''' </summary>
Public Class SwitchRequest
  Inherits DAOBase

  Private _SyncLogObj As SwitchSyncLog

  ''' <summary>
  ''' The base class gets its actions, schema, list key, sort field and display names from the
  ''' helper that Settings builds.
  ''' </summary>
  Public Sub New()
    MyBase.New(Settings)
  End Sub

  ''' <summary>
  ''' Insert/update and list both use the "SwitchRequest.List" display, so the form returns to the
  ''' list after a save.
  ''' </summary>
  Private Shared Function Settings() As DAOBaseHelper
    Dim Result As New DAOBaseHelper(New Actions.SwitchRequest, "SwitchRequest")
    Result.SourceSchema = New Schema.SwitchRequest
    Result.Actions.ListKey = "SwitchRequest.LIST"
    ' Casting to the Fields enum and calling ToString gives the member name ("RequestDate"), which
    ' is then used as the sort column name.
    Result.PrimarySortField = CType(Schema.SwitchRequest.Fields.RequestDate, Schema.SwitchRequest.Fields).ToString
    Result.Displays.InsertUpdate = "SwitchRequest.List"
    Result.Displays.List = "SwitchRequest.List"

    Return Result
  End Function

  ''' <summary>
  ''' Matches the exact action key string. Any key not listed falls through to the base class, so
  ''' standard actions keep working for this entity.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
    Select Case p_modelState.ActionKey
      Case "SwitchRequest.UPDATE.StatusCheck"
        Do_StatusCheck(p_modelState)
      Case "SwitchRequest.UPDATE.ErrorCheck"
        Do_ErrorCheck(p_modelState)
      Case "SwitchRequest.UPDATE.CANCEL"
        Do_CancelRequest(p_modelState)
      Case "SwitchRequest.UPDATE.ADDREQUEST"
        Do_AddRequest(p_modelState)
      Case "SwitchRequest.UPDATE.NEWREQUEST"
        Do_NewRequest(p_modelState)
      Case "SwitchRequest.UPDATE.SENDSETTOSWITCH"
        ' The Boolean that SendSetToSwitch returns is discarded here; callers read the outcome
        ' from HashTable("ReturnValue") instead.
        SendSetToSwitch(p_modelState)
      Case "SwitchRequest.UPDATE.NEWASIWEBSERVICEREQUEST"
        DoNewAsiWebServiceRequest(p_modelState)
      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

  ''' <summary>
  ''' Runs one stored request through AsiWebRequest. "RequestId" may hold anything
  ''' GuidHelper.ObjectToGuid accepts, and "WaitForScript" must be a boxed Boolean.
  ''' </summary>
  Private Sub DoNewAsiWebServiceRequest(ms As ModelState)
    Dim requestId = GuidHelper.ObjectToGuid(ms.HashTable("RequestId"))
    Dim waitForScript = DirectCast(ms.HashTable("WaitForScript"), Boolean)
    Dim req = AsiWebRequest.OnDemandRequest(requestId)
    ' The "IsSwitchSyncRequest" key carries the sync log GUID itself, not a flag. Guid.Empty means
    ' there is no sync log, which makes UpdateSyncLogStatus and the report upload do nothing.
    If ms.HashTable.ContainsKey("IsSwitchSyncRequest") Then
      req.syncLogGuid = DirectCast(ms.HashTable("IsSwitchSyncRequest"), Guid)
    Else
      req.syncLogGuid = Guid.Empty
    End If
    Dim success = False
    Dim response As ScriptReturnData = Nothing
    ' Statuses are set before the call, so a status check made while a long script is still
    ' running sees InProcess.
    UpdateStatusesToInProcess(req)
    Try
      response = req.DoRequest(waitForScript)
      ' A null, empty or literal "null" SwitchException counts as success. For example, a response
      ' whose SwitchException is "null" gives success = True.
      success = String.IsNullOrEmpty(response.SwitchException) OrElse response.SwitchException = "null"
    Catch ex As Exception
      ' The exception is rethrown, but the Finally block still runs first. Because success is
      ' still False at that point, the request is marked Failed.
      Throw ex
    Finally
      ' This runs on both the normal path and the exception path, so the request never stays at
      ' InProcess after this method.
      UpdateAllStatus(success, requestId, req)
      ' Reuses the return-value row for this request GUID if one exists, otherwise creates one.
      ' This path therefore keeps a single row per request.
      Dim record = CairsSqlServerDB.Record(Of SwitchRequestReturnValue).FirstOrDefault("WHERE RequestGUID = @0", req.Request.GUID)
      If record Is Nothing Then
        record = New SwitchRequestReturnValue
        record.RequestGUID = req.Request.GUID
      End If
      record.NotificationMessage = "CyveVik Web Service Request"
      ' When DoRequest threw, response is Nothing, so only the notification text is saved and no
      ' error message is written.
      If Not success AndAlso response IsNot Nothing Then
        ' SwitchException holds a JSON-serialized Exception. It is deserialized so that the stored
        ' error message is the exception's ToString text.
        Dim ex = JsonConvert.DeserializeObject(Of Exception)(response.SwitchException)
        record.ErrorMesssage = ex.ToString
      End If
      record.Save()

      ' The response is handed back to the caller through the ModelState. It is Nothing when
      ' DoRequest threw, but in that case the exception propagates anyway.
      ms.HashTable("AsiWebServiceResponse") = response
    End Try
    ' Reached only when DoRequest did not throw. UploadSwitchReportToDatabase checks
    ' response.Success itself, and then the sync log is set to ReadyToImportData.
    If req.syncLogGuid <> Guid.Empty Then
      UploadSwitchReportToDatabase(response, req)
      UpdateSyncLogStatus(req, DTO.Table.SwitchSyncLog.SwitchSyncStatus.ReadyToImportData)
    End If
  End Sub

  ''' <summary>
  ''' Puts the request and, when there is one, its sync log into the in-process states in a single
  ''' step.
  ''' </summary>
  Private Shared Sub UpdateStatusesToInProcess(req As AsiWebRequest)
    req.UpdateRequestStatus(DTO.Table.SwitchRequest.ProcessStatus.InProcess)
    UpdateSyncLogStatus(req, DTO.Table.SwitchSyncLog.SwitchSyncStatus.Script_In_Process)
  End Sub

  ''' <summary>
  ''' Does nothing for Guid.Empty or when no sync log row has that GUID. The enum is stored as a
  ''' nullable Integer in SyncStatus.
  ''' </summary>
  Private Shared Sub UpdateSyncLogStatus(req As AsiWebRequest, syncLogStatus As DTO.Table.SwitchSyncLog.SwitchSyncStatus)
    If req.syncLogGuid <> Guid.Empty Then
      Dim syncLog = CairsSqlServerDB.Record(Of Unique.Lib.Model.Display.SwitchSyncLog).FirstOrDefault("WHERE GUID = @0", req.syncLogGuid)
      If syncLog IsNot Nothing Then
        syncLog.SyncStatus = CType(syncLogStatus, Integer?)
        syncLog.Update()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Uploads only when the script succeeded and reported a "SwitchDumpLocation" entry. That entry's
  ''' value is passed on as the report file, together with the request's switch GUID. response must
  ''' not be Nothing here.
  ''' </summary>
  Private Shared Sub UploadSwitchReportToDatabase(response As ScriptReturnData, req As AsiWebRequest)
    If response.Success Then
      If response.ReturnDictionary.ContainsKey("SwitchDumpLocation") Then
        Dim reportFileName = response.ReturnDictionary.Item("SwitchDumpLocation")
        Dim reportName = GetReportName(req.syncLogGuid)

        SyncFileUpload.UploadSwitchReport(reportFileName, req.Request.SwitchGUID, reportName)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Finds the sync project through its log (log.SyncProjectGUID = project.GUID) and returns the
  ''' project's Action as text, or an empty string when nothing matches. The table names come from
  ''' the type names, so the SQL follows the model class names.
  ''' </summary>
  Private Shared Function GetReportName(syncLogGuid As Guid) As String
    Dim syncProject = CairsSqlServerDB.Record(Of Unique.Lib.Model.Display.SwitchSyncProject).FirstOrDefault($"SELECT {GetType(Unique.Lib.Model.Display.SwitchSyncProject).Name}.* from {GetType(Unique.Lib.Model.Display.SwitchSyncProject).Name}
              JOIN {GetType(Unique.Lib.Model.Display.SwitchSyncLog).Name} ON {GetType(Unique.Lib.Model.Display.SwitchSyncProject).Name}.GUID = {GetType(Unique.Lib.Model.Display.SwitchSyncLog).Name}.SyncProjectGUID
              WHERE {GetType(Unique.Lib.Model.Display.SwitchSyncLog).Name}.GUID = @0", syncLogGuid)

    If syncProject Is Nothing Then
      Return String.Empty
    Else
      Return syncProject.Action.ToString
    End If
  End Function

  ''' <summary>
  ''' On failure, both the request (Failed) and the sync log (Script_Failed) change. On success only
  ''' the request becomes Completed, so the sync log stays at Script_In_Process until the caller
  ''' moves it on.
  ''' </summary>
  Private Sub UpdateAllStatus(success As Boolean, reqId As Guid, req As AsiWebRequest)
    If req IsNot Nothing Then
      If Not success Then
        req.UpdateRequestStatus(DTO.Table.SwitchRequest.ProcessStatus.Failed)
        UpdateSyncLogStatus(req, DTO.Table.SwitchSyncLog.SwitchSyncStatus.Script_Failed)
      Else
        req.UpdateRequestStatus(DTO.Table.SwitchRequest.ProcessStatus.Completed)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Here the "GUID" key holds a switch GUID. The list is limited to that switch's requests, and
  ''' the result is returned under "DataSet". Add fails if that key is already present.
  ''' </summary>
  Protected Overrides Sub DoList(p_modelState As ModelState)

    Dim grp As New Unique.Utilities.Search.Group
    grp.AddItemToSearch(New Item(Schema.SwitchRequest.Fields.SwitchGUID.ToString, "=",
                                 p_modelState.HashTable("GUID"), DbType.Guid))
    Dim ds = DoList_WithSearch(p_modelState, grp)

    p_modelState.HashTable.Add("DataSet", ds)
  End Sub

  ''' <summary>
  ''' The base delete runs first, then the history association rows that point at the same request
  ''' GUID are deleted. The two deletes use separate commands, so if the second one fails, the
  ''' request row is already gone.
  ''' </summary>
  Protected Overrides Sub DoDelete(p_ModelState As ModelState)
    MyBase.DoDelete(p_ModelState)

    Dim ssmsha As New Schema.SetMainScriptHistoryAssoc

    Dim DAO As New DAOHelper
    Dim DOCmd As New DAOHelper.DAOCommandBuilder(DAO)


    DOCmd.AddRawSQLText($"delete from {ssmsha.TableName} where ")
    DOCmd.AddSQLExpression(ssmsha.Fn(Schema.SetMainScriptHistoryAssoc.Fields.HistoryItemRequestGUID),
                  "=", CObj(p_ModelState.HashTable("GUID")), DbType.Guid)

    Using DBConn = DAO.DB.CreateConnection
      DBConn.Open()

      Using cmd = DOCmd.BuildDbCommand(True)
        cmd.Connection = DBConn
        cmd.ExecuteNonQuery()
      End Using
    End Using

  End Sub
  ''' <summary>
  ''' Sets m_UserPrivs before delegating, because the private overload stamps the new row with
  ''' m_UserPrivs.UserGUID.
  ''' </summary>
  Friend Sub Do_AddRequest(modState As ModelState, userPrivileges As Privileges)
    m_UserPrivs = userPrivileges
    Do_AddRequest(modState)
  End Sub
  ''' <summary>
  ''' Inserts one request with status NotExecuted and, when "ScriptParameters" (a DataSet) is given,
  ''' its parameter rows. It sets "ReturnValue", and "RequestId" on success.
  ''' </summary>
  Private Sub Do_AddRequest(ByVal modState As ModelState)

    Dim dao As New DAOHelper(Nothing)
    Dim schma As New Schema.SwitchRequest

    Dim SwitchRequestDS As New DataSet
    Dim newID As Guid, newindex As Integer
    Dim dbParamDS As DataSet

    '----------------------------------------------------------------
    '---------------------INSERT SWITCH REQUEST----------------------
    '----------------------------------------------------------------
    Dim da = dao.GetAdapterWithCommandBuilder
    Dim dbcnx = dao.DB.CreateConnection

    Dim dbcmdSelect As New DAOHelper.DAOCommandBuilder(dao)
    dbcmdSelect.AddRawSQLText("SELECT * ")
    dbcmdSelect.AddRawSQLText(" FROM " & schma.TableName)
    da.SelectCommand = dbcmdSelect.BuildDbCommand()
    da.SelectCommand.Connection = dbcnx
    ' The whole table is filled only so that the DataSet has the table's schema. The command
    ' builder then generates the INSERT for the single row added below.
    da.Fill(SwitchRequestDS)

    Dim drNew As DataRow = SwitchRequestDS.Tables(0).NewRow
    newID = Guid.NewGuid
    drNew.Item(schma.Fn(Schema.SwitchRequest.Fields.GUID)) = newID
    drNew.Item(schma.Fn(Schema.SwitchRequest.Fields.SwitchGUID)) = modState.HashTable("SwitchGUID")
    drNew.Item(schma.Fn(Schema.SwitchRequest.Fields.UserGUID)) = m_UserPrivs.UserGUID
    drNew.Item(schma.Fn(Schema.SwitchRequest.Fields.ScriptGUID)) = modState.HashTable("ScriptGUID")
    drNew.Item(schma.Fn(Schema.SwitchRequest.Fields.status)) = DTO.Table.SwitchRequest.ProcessStatus.NotExecuted
    newindex = SwitchRequestDS.Tables(0).Rows.Count
    SwitchRequestDS.Tables(0).Rows.Add(drNew)

    Dim dtSwitchRequest As DataTable = SwitchRequestDS.Tables(0)
    '--------------------------UPDATE DB-----------------------------
    If da.Update(SwitchRequestDS) > 0 Then
      ' ADD the parameters...
      If modState.HashTable("ScriptParameters") IsNot Nothing Then
        ' This path expects a DataSet, while Do_NewRequest reads the same key as a DataTable.
        dbParamDS = CType(modState.HashTable("ScriptParameters"), DataSet)

        dbcmdSelect = New DAOHelper.DAOCommandBuilder(dao)

        dbcmdSelect.AddRawSQLText("UPDATE " & schma.TableName)
        ' The new row already has NotExecuted, so only a failed parameter save changes anything
        ' here: it moves the request to Failed.
        If AddSwitchRequestParameters(newID, dbParamDS) Then
          dbcmdSelect.AddRawSQLText(" SET " _
                                    & schma.Fn(Schema.SwitchRequest.Fields.status) _
                                    & " = " & CByte(DTO.Table.SwitchRequest.ProcessStatus.NotExecuted))
        Else
          dbcmdSelect.AddRawSQLText(" SET " _
                                    & schma.Fn(Schema.SwitchRequest.Fields.status) _
                                    & " = " & CByte(DTO.Table.SwitchRequest.ProcessStatus.Failed))
        End If

        ' The new GUID is placed straight into the SQL as a quoted literal.
        dbcmdSelect.AddRawSQLText(" WHERE " _
                                  & schma.Fn(Schema.SwitchRequest.Fields.GUID) _
                                  & " = '" & newID.ToString & "'")

        da.UpdateCommand = dbcmdSelect.BuildDbCommand()
        da.UpdateCommand.Connection = dbcnx
        ' The connection is opened only around this single statement and closed straight after it.
        da.UpdateCommand.Connection.Open()
        da.UpdateCommand.ExecuteNonQuery()
        da.UpdateCommand.Connection.Close()
      End If

      '---------------------------------------------------------------------
      'At the very end, just set a return value into the model state
      modState.HashTable.Add("ReturnValue", True)
      ' Callers use this id for later status checks, error checks or cancellation.
      modState.HashTable.Add("RequestId", newID)

    Else
      ' The adapter inserted no row, so no parameters are saved and no RequestId is returned.
      modState.HashTable.Add("ReturnValue", False)
    End If


  End Sub

  ''' <summary>
  ''' Copies each script parameter into a request parameter row. The name comes from paramName and
  ''' the value from relatedFieldGuid, not from a user-entered value. An empty input table saves
  ''' nothing, so the method returns False.
  ''' </summary>
  Private Function AddSwitchRequestParameters(requestGUID As Guid, scriptParams As DataSet) _
    As Boolean

    Dim schSwitchRequestParameter As New Schema.SwitchRequestParameter
    Dim schSwitchScriptParameter As New Schema.SwitchScriptParameter

    Dim dtSwitchRequestParameters As DataTable
    Dim dtScriptParameters As DataTable

    Dim drRequestParam As DataRow

    '----------------------------------------------------------------
    '------------------GET THE SWITCH REQUEST PARAMETER DT-----------
    '----------------------------------------------------------------
    dtSwitchRequestParameters = AddSwitchRequestParameters_Get()

    '----------------------------------------------------------------
    '--------------------Load Values into the Datatables-------------
    '----------------------------------------------------------------
    dtScriptParameters = scriptParams.Tables(0)

    ' Every row is appended with Added state, so only these new rows are inserted when the table
    ' is saved.
    For Each drParam As DataRow In dtScriptParameters.Rows

      '----------------------------------------------------------------
      '-----------------------LOAD THE scriptParameters----------------
      '----------------------------------------------------------------
      drRequestParam = dtSwitchRequestParameters.NewRow
      drRequestParam.Item(schSwitchRequestParameter.Fn(Schema.SwitchRequestParameter.Fields.requestGUID)) _
        = requestGUID
      drRequestParam.Item(schSwitchRequestParameter.Fn(Schema.SwitchRequestParameter.Fields.Parameter_Name)) _
        = drParam(schSwitchScriptParameter.Fn(Schema.SwitchScriptParameter.Fields.paramName))
      drRequestParam.Item(schSwitchRequestParameter.Fn(Schema.SwitchRequestParameter.Fields.Parameter_Value)) _
        = drParam(schSwitchScriptParameter.Fn(Schema.SwitchScriptParameter.Fields.relatedFieldGuid))
      dtSwitchRequestParameters.Rows.Add(drRequestParam)

    Next

    '----------------------------------------------------------------
    '--------------------Save everyting to the DB--------------------
    '----------------------------------------------------------------
    Return AddSwitchRequestParameters_Save(dtSwitchRequestParameters)

  End Function

  ''' <summary>
  ''' Returns the current contents of SwitchRequestParameter, all existing rows included. The rows
  ''' appended later are the only pending changes.
  ''' </summary>
  Private Function AddSwitchRequestParameters_Get() As DataTable

    Dim DO_dao As New DAOHelper
    Dim ScriptParameterData As New DataSet
    Dim dbComm As System.Data.Common.DbCommand

    dbComm = AddSwitchRequestParameters_GetCommand(DO_dao)
    ScriptParameterData = DO_dao.DB.ExecuteDataSet(dbComm)

    Return ScriptParameterData.Tables(0)

  End Function

  ''' <summary>
  ''' The same SELECT is used for loading and for saving, so that the command builder generates an
  ''' INSERT matching the loaded table's columns.
  ''' </summary>
  Private Function AddSwitchRequestParameters_GetCommand(doHelper As DAOHelper) _
    As System.Data.Common.DbCommand

    Dim schSwitchRequestParameter As New Schema.SwitchRequestParameter
    Dim dbCmdCrafter As New DAOHelper.DAOCommandBuilder(doHelper)

    dbCmdCrafter.AddRawSQLText("SELECT * FROM " & schSwitchRequestParameter.TableName)

    Return dbCmdCrafter.BuildDbCommand

  End Function

  ''' <summary>
  ''' Inserts the table's pending rows and returns True when at least one row was affected. A table
  ''' with no pending changes gives False. Do_NewRequest also calls this.
  ''' </summary>
  Public Function AddSwitchRequestParameters_Save(dtSwitchRequestParameters As DataTable) As Boolean

    Dim _da As Data.Common.DbDataAdapter
    Dim _Dbcmd As Data.Common.DbCommand
    Dim _DAO As DAOHelper
    Dim _DBconn As Data.Common.DbConnection
    Dim _returnVal As Integer
    '----------------------------------------------------------------------
    '------------------CREATE THE BASICS---------------------------------
    '----------------------------------------------------------------------
    _DAO = New DAOHelper
    _DBconn = _DAO.DB.CreateConnection
    _Dbcmd = AddSwitchRequestParameters_GetCommand(_DAO)
    _da = _DAO.GetAdapterWithCommandBuilder
    ' The adapter needs a select command on a connection so that its command builder can derive
    ' the INSERT.
    _da.SelectCommand = _Dbcmd
    _da.SelectCommand.Connection = _DBconn

    '----------------------------------------------------------------------
    '-----------------------UPDATE---------------------------------------
    '----------------------------------------------------------------------
    _returnVal = _da.Update(dtSwitchRequestParameters)

    '----------------------------------------------------------------------
    '---------------------RETURN RESULT VIA MODELSTATE---------------------
    '----------------------------------------------------------------------
    Return (_returnVal > 0)

  End Function

  ''' <summary>
  ''' The WHERE clause also requires status NotExecuted, so a request that is running or finished
  ''' affects 0 rows and gets ReturnValue False. A missing "RequestId" converts to Guid.Empty and
  ''' matches no row.
  ''' </summary>
  Private Sub Do_CancelRequest(p_modelState As ModelState)
    '######################################################################
    ' Purpose: Changes the status to Cancelled in the Request Queue
    '######################################################################
    Dim dao As New DAOHelper
    Dim schma As New Schema.SwitchRequest
    Dim newID As Guid = CType(p_modelState.HashTable("RequestId"), Guid)
    Dim dbcnx = dao.DB.CreateConnection()
    Dim cmd As Data.Common.DbCommand
    Dim cmdCrafter As New DAOHelper.DAOCommandBuilder(dao)


    With cmdCrafter
      .AddRawSQLText("UPDATE " & schma.TableName)
      .AddRawSQLText(" SET " & schma.Fn(Schema.SwitchRequest.Fields.status) _
                     & " = " & CByte(DTO.Table.SwitchRequest.ProcessStatus.Cancelled))
      .AddRawSQLText(" WHERE ")
      .AddRawSQLText(schma.TableName & "." & schma.Fn(Schema.SwitchRequest.Fields.GUID).ToString & " = ")
      .AddSQLParameter(schma.Fn(Schema.SwitchRequest.Fields.GUID),
        newID, DbType.Guid)
      .AddRawSQLText(" AND " & schma.Fn(Schema.SwitchRequest.Fields.status) _
                     & " = ")
      ' The enum value is bound as an Int16 parameter.
      .AddSQLParameter(schma.Fn(Schema.SwitchRequest.Fields.status),
        DTO.Table.SwitchRequest.ProcessStatus.NotExecuted, DbType.Int16)
    End With
    cmd = cmdCrafter.BuildDbCommand()

    If dao.DB.ExecuteNonQuery(cmd) > 0 Then
      p_modelState.HashTable.Add("ReturnValue", True)
    Else
      p_modelState.HashTable.Add("ReturnValue", False)
    End If

  End Sub

  ''' <summary>
  ''' Stores the caller's privileges before delegating, as the other Friend overloads do.
  ''' </summary>
  Friend Sub Do_StatusCheck(modState As ModelState, userPrivileges As Privileges)
    m_UserPrivs = userPrivileges
    Do_StatusCheck(modState)
  End Sub

  ''' <summary>
  ''' Turns the stored status into a message, written to "StatusMsg" and "StatusCode". For InProcess
  ''' it also returns "Notification_Message" from the first return-value row.
  ''' </summary>
  Private Sub Do_StatusCheck(p_modelState As ModelState)
    ' Parsing the ToString result lets "RequestId" arrive either as a Guid or as its string form.
    Dim reqID As Guid = New Guid(p_modelState.HashTable("RequestId").ToString)
    Dim scriptStatus As DTO.Table.SwitchRequest.ProcessStatus = GetScriptStatusCode(reqID)

    Select Case scriptStatus
      Case DTO.Table.SwitchRequest.ProcessStatus.NotExecuted
        StatusReturn(p_modelState, "Not yet executed", scriptStatus)

      Case DTO.Table.SwitchRequest.ProcessStatus.Completed
        StatusReturn(p_modelState, "Completed successfully", scriptStatus)

      Case DTO.Table.SwitchRequest.ProcessStatus.Failed
        StatusReturn(p_modelState, "Failed, more to follow", scriptStatus)

      Case DTO.Table.SwitchRequest.ProcessStatus.InProcess

        ' At this point "RequestId" must be a boxed Guid, because DirectCast does not parse
        ' strings.
        Dim reqid2 = DirectCast(p_modelState.HashTable("RequestId"), Guid)
        Dim DT = New DataTable  'This is a work around, so we don't have to change your model state
        Dim _Switch = New Switch
        DT = _Switch.GetSwitchRequestReturnValue(reqid2).Tables(0)


        ' The status keys are written before the exception is thrown, so a caller that catches it
        ' still sees InProcess in the ModelState.
        If DT.Rows.Count < 1 Then
          StatusReturn(p_modelState, "In Process...", scriptStatus)
          Throw New Exception("GetSwitchRequestReturnValue Table has no records")
        End If
        Dim NotificationMessage_String = DT.Rows(0).Item(Schema.SwitchRequestReturnValue.Fields.NotificationMessage.ToString).ToString
        p_modelState.HashTable.Add("Notification_Message", NotificationMessage_String)
        StatusReturn(p_modelState, "In Process...", scriptStatus)

      Case DTO.Table.SwitchRequest.ProcessStatus.Cancelled
        StatusReturn(p_modelState, "Process Cancelled", scriptStatus)

      Case DTO.Table.SwitchRequest.ProcessStatus.CompletedWithWarnings
        StatusReturn(p_modelState, "Completed with warnings", scriptStatus)

      Case DTO.Table.SwitchRequest.ProcessStatus.NotFound
        StatusReturn(p_modelState, "Process not found", scriptStatus)

      Case DTO.Table.SwitchRequest.ProcessStatus.Unattended
        StatusReturn(p_modelState, "Process unattended", scriptStatus)

      Case DTO.Table.SwitchRequest.ProcessStatus.NotExecutedWebRequest
        StatusReturn(p_modelState, "Web request not yet executed", scriptStatus)

      Case Else
        StatusReturn(p_modelState, "Unknown error...", scriptStatus)
    End Select

  End Sub
  ''' <summary>
  ''' Uses Add, so calling it twice on the same ModelState fails on the duplicate key.
  ''' </summary>
  Private Sub StatusReturn(p_ModelState As ModelState, p_msg As String, p_statuscode As DTO.Table.SwitchRequest.ProcessStatus)
    p_ModelState.HashTable.Add("StatusMsg", p_msg)
    p_ModelState.HashTable.Add("StatusCode", p_statuscode)
  End Sub

  ''' <summary>
  ''' Reads the status column for one request. When no row matches, ExecuteScalar returns Nothing
  ''' and the result is NotFound.
  ''' </summary>
  Friend Function GetScriptStatusCode(p_RequestID As Guid) As DTO.Table.SwitchRequest.ProcessStatus
    '######################################################################
    ' Purpose: Get Script status code
    '######################################################################
    Dim DO_dao As New DAOHelper()
    Dim DO_cmndCrafter As New DAOHelper.DAOCommandBuilder(DO_dao)
    Dim subCmd As Data.Common.DbCommand
    Dim schSW As New Schema.SwitchRequest
    Dim result As Object
    Dim _Status As DTO.Table.SwitchRequest.ProcessStatus

    DO_cmndCrafter.AddRawSQLText("SELECT " &
                  schSW.Fn(Schema.SwitchRequest.Fields.status))
    DO_cmndCrafter.AddRawSQLText(" FROM " & schSW.TableName)

    DO_cmndCrafter.AddRawSQLText(" WHERE ")
    'SELECT SCHEMA
    DO_cmndCrafter.AddSQLExpression(schSW.Fn(Schema.SwitchRequest.Fields.GUID), "=", p_RequestID, DbType.Guid)
    subCmd = DO_cmndCrafter.BuildDbCommand()

    result = DO_dao.DB.ExecuteScalar(subCmd)
    If result IsNot Nothing Then
      _Status = CType(result, DTO.Table.SwitchRequest.ProcessStatus)
    Else
      _Status = DTO.Table.SwitchRequest.ProcessStatus.NotFound
    End If

    Return _Status
  End Function

  ''' <summary>
  ''' Returns in "ErrorMsg" the error text of the first return-value row for "RequestId", or an
  ''' empty string when the request has no such row.
  ''' </summary>
  Private Sub Do_ErrorCheck(p_modelState As ModelState)
    Dim dao As New DAOHelper
    Dim dbcnx = dao.DB.CreateConnection()
    Dim cmdCrafter As New DAOHelper.DAOCommandBuilder(dao)
    Dim schReturnValue As New Schema.SwitchRequestReturnValue
    Dim reqID As Guid = New Guid(p_modelState.HashTable("RequestId").ToString)
    Dim scriptStatus As DTO.Table.SwitchRequest.ProcessStatus
    Dim errorMSG As String = ""
    Dim da = dao.GetAdapterWithCommandBuilder()

    With cmdCrafter
      '---------------------------
      '--SELECT-------------------
      .AddRawSQLText("SELECT " & schReturnValue.Fn(Schema.SwitchRequestReturnValue.Fields.ErrorMesssage))
      .AddRawSQLText(" FROM " & schReturnValue.TableName)
      '->Where....
      .AddRawSQLText(" WHERE ")
      .AddSQLExpression(schReturnValue.Fn(Schema.SwitchRequestReturnValue.Fields.RequestGUID),
        "=", reqID, DbType.Guid)
    End With
    da.SelectCommand = cmdCrafter.BuildDbCommand
    da.SelectCommand.Connection = dbcnx
    Dim ds As New DataSet
    da.Fill(ds)

    If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
      errorMSG = CType(ds.Tables(0).Rows(0).Item(schReturnValue.Fn(Schema.SwitchRequestReturnValue.Fields.ErrorMesssage)), String)
    End If

    'Add the error message to the model state
    p_modelState.HashTable.Add("ErrorMsg", errorMSG)

  End Sub

  ''' <summary>
  ''' For each script GUID in "ScriptRunList", reads parameter values from the first row of the
  ''' control table (table 0 of "DataSet"), then inserts a request and its parameters. Result and
  ''' "ReturnValue" reflect the last script processed.
  ''' </summary>
  Public Function ToSwitch(ByRef p_modelState As ModelState, p_privs As Privileges) As Boolean

    '-----------------------------------------------------------------------
    '----------------------Declare Variables--------------------------------
    'STRING
    Dim pName As String
    'GUID
    Dim userGUID As New Guid
    Dim switchGUID As New Guid
    Dim scriptRequestGuid As Guid
    'Schema
    Dim schma As New Schema.SwitchScriptParameter
    'Booleans
    Dim Result As Boolean = False    'starting with a false result
    Dim wasDeleted As Boolean = False  'for protecting the data table

    '-----------------------------------------------------------------------
    '----------------------Instantiate Variables----------------------------
    userGUID = getUserGUID(p_privs)

    '-----------------------------------------------------------------------
    '----------------------protect control table DO NOT REMOVE--------------
    '----------------------the RejectChanges prevents deleting the control
    'get control table
    Dim dtControl = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0)
    ' A row marked Deleted cannot be read. RejectChanges restores it for the duration of this
    ' method, and it is deleted again at the end.
    If dtControl.Rows(0).RowState = DataRowState.Deleted Then
      dtControl.Rows(0).RejectChanges()
      wasDeleted = True
    End If

    '-----------------------------------------------------------------------
    '-------GET THE SWITCH GUID-------------------------------------
    Dim schdl As New Schema.DirectoryLine
    ' The "SwitchGUID" key wins. Otherwise the switch GUID is read from the control row.
    switchGUID = GetSwitchGUID(dtControl, p_modelState)

    '-----------------------------------------------------------------------
    '----------------------Get Values From Model State--------------------
    Dim scriptParameterTable = CType(p_modelState.HashTable("ScriptParameterList"), DataTable)

    '-----------------------------------------------------------------------
    '----------------------CREATE DATA TABLES FOR SWITCH REQUEST PARAMETER----
    Dim dtPrams = buildParamsDataTable()


    Dim switchScript As New SwitchScript
    Dim fldValue As String = ""

    For Each script As Guid In CType(p_modelState.HashTable("ScriptRunList"), List(Of System.Guid))
      '-----------------------------------------------------------------------
      '----------------------DETERMINE A GUID FOR THE REQUEST-------------------------------------
      scriptRequestGuid = Guid.NewGuid
      ' The script's main table decides which schema's field list is used to detect lookup fields.
      ' An unknown table throws outside the Try, which ends the whole loop.
      Dim scriptRelatedTable As String = switchScript.getRelatedTable(script)
      '-----------------------------------------------------------------------
      '----------------------Set Variables------------------------------
      Dim fields As DBFieldCollection
      Select Case scriptRelatedTable

        Case "DirectoryLine"
          Dim dl As New Schema.DirectoryLine
          fields = dl.DBFields()

        Case "SwitchHuntGroup"
          Dim shg As New Schema.SwitchHuntGroup
          fields = shg.DBFields()

        Case "FeatureKeyMap"
          Dim fkm As New Schema.FeatureKeyMap
          fields = fkm.DBFields()

        Case Else

          Throw New Exception("Main table for script not found...")

      End Select
      'get parameters for the chosen script
      Dim scriptParamRows() As DataRow =
        scriptParameterTable.Select(schma.Fn(Schema.SwitchScriptParameter.Fields.ScriptGUID) & "= '" & script.ToString & "'")

      ' Only parameters whose ScriptGUID equals the current script are used. The filter is a
      ' DataTable.Select expression with the GUID quoted.
      For Each paramRow As DataRow In scriptParamRows

        ' A script parameter maps to the control table column whose name equals its
        ' RelatedCAIRSField. Parameters with no such column are skipped.
        Dim scriptDatacolumn As DataColumn =
        dtControl.Columns(paramRow.Item(schma.Fn(Schema.SwitchScriptParameter.Fields.RelatedCAIRSField)).ToString)

        If scriptDatacolumn Is Nothing Then
          Continue For
        End If
        '-----------------------------------------------------------------------
        '---------------GET THE PARAMETER NAME FROM THE DATATABLE COLUMN NAME:--
        pName = Properties.ParameterName(scriptDatacolumn)

        '-----------------------------------------------------------------------
        '------------------- Get value for paramater--------------------------
        Dim fld As DBField = fields.Item(scriptDatacolumn.ToString)
        ' A field with a relationship is resolved to its looked-up value in the related table. Any
        ' other field, or a column the schema does not know, uses the control row's raw value.
        If fld IsNot Nothing Then
          If fld.Relationship IsNot Nothing Then
            fldValue = GetRelatedValue(fld, dtControl)
          Else

            fldValue = GetDirectValue(scriptDatacolumn, dtControl)
          End If

        Else
          fldValue = GetDirectValue(scriptDatacolumn, dtControl)
        End If

        '-----------------------------------------------------------------------
        'Stash Params
        StoreParam(dtPrams, scriptRequestGuid, pName, fldValue)


      Next
      Dim switchDB = New DAOHelper
      Using SwitchDBconn = switchDB.DB.CreateConnection
        SwitchDBconn.Open()
        Try
          ' SubmitRequest returns True whenever its INSERT does not throw. A failure is caught
          ' below, written to the event log and turned into Result = False, and the loop then
          ' moves on to the next script.
          Dim encompassingIsSuccess = SubmitRequest(scriptRequestGuid, script, switchGUID, userGUID, Guid.Empty, Guid.Empty)
          ' Only the first script's request GUID is returned, even when several requests are
          ' created.
          If p_modelState.HashTable("RequestId") Is Nothing Then
            p_modelState.HashTable.Add("RequestId", scriptRequestGuid)
          End If
          ' dtPrams is reused for every script. After an adapter update, rows are no longer
          ' pending, so each call inserts only the rows added for the current script.
          Dim paramsIsSuccess = Add_Params(dtPrams)
          ' The indexer overwrites the value on each pass, so the last script's outcome is the one
          ' that remains.
          p_modelState.HashTable("ReturnValue") = paramsIsSuccess And encompassingIsSuccess
          Result = True
        Catch ex As Exception
          Result = False
          EventLogWriter.WriteToEventLog("Exception Caught trying to submit the request to the switch:" & vbNewLine & vbNewLine & ex.ToString, EventLogEntryType.Error)
        Finally
          SwitchDBconn.Close()
        End Try
      End Using
    Next

    '----------------THIS IS A ROLL BACK OF THE REJECT--------------------
    If wasDeleted = True Then
      ' Puts the control row back into the Deleted state it arrived in.
      dtControl.Rows(0).Delete()
    End If
    Return Result
  End Function

  ''' <summary>
  ''' Always returns True when no exception occurs. The real outcome is in HashTable("ReturnValue"),
  ''' and a missing required key throws.
  ''' </summary>
  Public Function SendSetToSwitch(modState As ModelState) As Boolean
    Do_SwitchWork(modState)
    Return True
  End Function

  ''' <summary>
  ''' Table 0 of "ScriptsToRun" holds one row per script, with RequestId, the script GUID, Schedule
  ''' and an optional PrecursorGUID. Its parameter rows are reached through the "RequestIDRelate"
  ''' relation. For each row that is not deleted, the request is inserted, then its parameters, and
  ''' then its status is set.
  ''' </summary>
  Private Sub Do_SwitchWork(modState As ModelState)

    Do_SwitchWork_CheckParameters(modState)

    Dim schScriptMain As New Schema.SwitchScriptMain
    Dim schScriptParameter As New Schema.SwitchScriptParameter

    Dim encompassingSubmitSuccess As Boolean
    Dim paramsSuccess As Boolean

    ' m_UserPrivs must already be set, because every request is stamped with this user.
    Dim userGUID = getUserGUID(m_UserPrivs)
    Dim requestID As Guid
    Dim scriptGUID As Guid
    Dim workOrderGUID As Guid
    Dim precursorRequestGuid As Guid
    ' These keep their value from one loop pass to the next; each is reassigned only when the
    ' current row supplies a value.
    Dim scheduledTime As DateTime = Date.MinValue
    Dim jobGroupId As Guid

    Dim listSuccessfulRequestGuids As New List(Of Guid)

    Dim switchGUID As Guid = CType(modState.HashTable("SwitchGUID"), Guid)
    Dim scripts As DataSet = CType(modState.HashTable("ScriptsToRun"), DataSet)
    'get ride of all the * in the ScriptParam table:
    For Each row As DataRow In scripts.Tables("SwitchScriptParameter").Rows
      ' Deleted rows are skipped because their current values cannot be read.
      If row.RowState = DataRowState.Deleted Then Continue For
      ' Removes a trailing " *" from parameter names; for example, "Extension *" becomes
      ' "Extension".
      If Regex.IsMatch(row(Schema.SwitchScriptParameter.Fields.paramName.ToString).ToString, " \*$") Then
        row(Schema.SwitchScriptParameter.Fields.paramName.ToString) = Regex.Replace(row(Schema.SwitchScriptParameter.Fields.paramName.ToString).ToString, " \*$", "")
      End If
    Next
    For Each row As DataRow In scripts.Tables(0).Rows
      If row.RowState = DataRowState.Deleted Then Continue For
      requestID = CType(row("RequestId"), Guid)
      scriptGUID = CType(row(schScriptMain.Fn(Schema.SwitchScriptMain.Fields.GUID)), Guid)

      '--------SCHEDULE SWITCH EVENT---------------
      'If there is a value in the Scheduled Execution time, set variable
      If Not (row("Schedule") Is DBNull.Value OrElse row("Schedule") Is Nothing) Then
        ' Date.MinValue means no schedule, and SubmitRequest then leaves out the StartDate column.
        scheduledTime = CType(row("Schedule"), DateTime)
      End If

      '--------------Get Work Order GUID------------
      If modState.HashTable("WorkOrderGUID") IsNot Nothing Then
        workOrderGUID = CType(modState.HashTable("WorkOrderGUID"), Guid)
      End If

      ' The PrecursorGUID column is optional in the scripts table, so its presence is checked
      ' before the value is read.
      If row.Table.Columns.Contains(Schema.SwitchRequest.Fields.PrecursorGUID.ToString) _
       AndAlso (row(Schema.SwitchRequest.Fields.PrecursorGUID.ToString) IsNot DBNull.Value _
       AndAlso row(Schema.SwitchRequest.Fields.PrecursorGUID.ToString) IsNot Nothing) Then
        precursorRequestGuid = CType(row(Schema.SwitchRequest.Fields.PrecursorGUID.ToString), Guid)
      End If

      '--------------------------Submit Everything To DB------------------

      encompassingSubmitSuccess = SubmitRequest(requestID, scriptGUID, switchGUID, userGUID, workOrderGUID, precursorRequestGuid, scheduledTime)
      If encompassingSubmitSuccess Then
        ' A script with no child parameter rows produces an empty table, which Add_Params treats
        ' as success.
        paramsSuccess = Add_Params(Do_SwitchWork_BuildParamList(requestID, row.GetChildRows("RequestIDRelate")))
      End If
      '--------------------------Submit Everything To DB------------------



      If encompassingSubmitSuccess AndAlso paramsSuccess Then
        'STATUS UPDATE!!!
        If modState.HashTable.ContainsKey("IsWebRequest") AndAlso DirectCast(modState.HashTable("IsWebRequest"), Boolean) Then
          ' Web requests get their own not-executed status. Either status replaces the value
          ' SubmitRequest wrote into the status column.
          UpdateRequestStatus(requestID, DTO.Table.SwitchRequest.ProcessStatus.NotExecutedWebRequest)
        Else
          '  Only set status to 00000000 if it is not a web request
          UpdateRequestStatus(requestID, DTO.Table.SwitchRequest.ProcessStatus.NotExecuted)
        End If

      Else
        ' Stops at the first failure. Requests inserted for earlier rows stay in the database, and
        ' no "RequestId" list is returned.
        modState.HashTable.Add("ReturnValue", False)
        Return
      End If

      listSuccessfulRequestGuids.Add(requestID)
    Next

    'For our part, the add was successful:
    modState.HashTable.Add("ReturnValue", True)
    ' Here "RequestId" is a List(Of Guid), whereas the other handlers store a single Guid under
    ' that key.
    modState.HashTable.Add("RequestId", listSuccessfulRequestGuids)

  End Sub

  ''' <summary>
  ''' Builds a detached table with the three columns Add_Params inserts. Its values are converted
  ''' with ToString, so a DBNull "Value" becomes an empty string.
  ''' </summary>
  Private Function Do_SwitchWork_BuildParamList(requestGuid As Guid, rows() As DataRow) As DataTable

    Dim dt As New DataTable("SwitchRequestParameter")

    Dim schRP As New Schema.SwitchRequestParameter
    Dim schSP As New Schema.SwitchScriptParameter

    dt.Columns.Add(schRP.Fn(Schema.SwitchRequestParameter.Fields.requestGUID), GetType(Guid))
    dt.Columns.Add(schRP.Fn(Schema.SwitchRequestParameter.Fields.Parameter_Name), GetType(String))
    dt.Columns.Add(schRP.Fn(Schema.SwitchRequestParameter.Fields.Parameter_Value), GetType(String))

    Dim dr As DataRow

    For i As Integer = 0 To rows.Length - 1

      dr = dt.NewRow

      dr(schRP.Fn(Schema.SwitchRequestParameter.Fields.requestGUID)) = requestGuid
      dr(schRP.Fn(Schema.SwitchRequestParameter.Fields.Parameter_Name)) = rows(i)(schSP.Fn(Schema.SwitchScriptParameter.Fields.paramName)).ToString
      dr(schRP.Fn(Schema.SwitchRequestParameter.Fields.Parameter_Value)) = rows(i).Item("Value").ToString

      dt.Rows.Add(dr)

    Next

    Return dt
  End Function

  Private Function Do_SwitchWork_IsPrimaryNumberInstall(modState As ModelState) As Boolean

  End Function

  ''' <summary>
  ''' Fails early with a message naming the missing key, before any request is written.
  ''' </summary>
  Private Sub Do_SwitchWork_CheckParameters(modState As ModelState)
    If Not modState.HashTable.Contains("SwitchGUID") Then
      Throw New Exception("Sending a set to the switch requires a Switch Guid.")
    ElseIf Not modState.HashTable.Contains("ScriptsToRun") Then
      Throw New Exception("Sending a set to the switch requires a the scripts to run table.")
    End If
  End Sub

  ''' <summary>
  ''' For the given request GUID, stores the Parameter data into the 
  ''' table "SwitchRequestParameter"
  ''' </summary>
  ''' <param name="dtParams">A datatable to hold the parameter data</param>
  Private Function Add_Params(dtParams As DataTable) As Boolean
    ' Nothing gives False, and an empty table gives True without touching the database. Otherwise
    ' the pending rows are inserted through a command builder derived from the
    ' SwitchRequestParameter SELECT, so the column names in dtParams must match that table's.
    If dtParams Is Nothing Then
      Return False
    End If
    If dtParams.Rows.Count = 0 Then Return True
    '------------------DECLARE NEEDED VARIABLES FOR ADDING---------------
    Dim _dao As New DAOHelper
    Dim _dbConn As Data.Common.DbConnection
    Dim _dbCmd As New DAOHelper.DAOCommandBuilder(_dao)
    Dim _dbi As Integer
    Dim _da As Data.Common.DbDataAdapter

    _dbConn = _dao.DB.CreateConnection
    _da = _dao.GetAdapterWithCommandBuilder

    _dbCmd.AddRawSQLText(" SELECT * FROM SwitchRequestParameter ")
    _da.SelectCommand = _dbCmd.BuildDbCommand()
    _da.SelectCommand.Connection = _dbConn
    _dbi = _da.Update(dtParams)

    Return _dbi > 0

  End Function
  ''' <summary>
  ''' Sets one request's status through bound parameters. An unknown GUID simply affects no rows,
  ''' without any error.
  ''' </summary>
  Friend Sub UpdateRequestStatus(requestId As Guid, status As DTO.Table.SwitchRequest.ProcessStatus)
    Dim dao As New DAOHelper
    Dim cmdCrafter As New DAOHelper.DAOCommandBuilder(dao)

    cmdCrafter.AddRawSQLText($"UPDATE {GetType(Schema.SwitchRequest).Name} SET [{Schema.SwitchRequest.Fields.status.ToString}] = ")
    cmdCrafter.AddSQLParameter(Schema.SwitchRequest.Fields.status.ToString, status, DbType.Int32)
    cmdCrafter.AddRawSQLText($" WHERE [{Schema.SwitchRequest.Fields.GUID.ToString}] = ")
    cmdCrafter.AddSQLParameter(Schema.SwitchRequest.Fields.GUID.ToString, requestId, DbType.Guid)
    Dim cmd = cmdCrafter.BuildDbCommand

    dao.DB.ExecuteNonQuery(cmd)
  End Sub

  ''' <summary>
  ''' Reads the key from the control row's fld.PermName column. It then selects the first lookup
  ''' field from the related table where the related GUID column equals that key, bound as a string.
  ''' ExecuteScalar returns Nothing when no row matches, and the ToString call then throws.
  ''' </summary>
  Private Function GetRelatedValue(fld As DBField, dtLocalData As DataTable) As String

    '-----------------it has a relationship, so get related value:--------------
    Dim lookupValue As String = fld.Relationship.LookupFields(0).ToString
    Dim relatedTable As String = fld.Relationship.RelatedTable.ToString
    Dim relatedID As String = fld.Relationship.RelatedGUID.ToString
    Dim currentIDvalue As String = dtLocalData.Rows(0).Item(fld.PermName).ToString

    Dim DAO As New DAOHelper
    Dim DBcnx = DAO.DB.CreateConnection
    Dim cmdCrafter As New DAOHelper.DAOCommandBuilder(DAO)

    cmdCrafter.AddRawSQLText(" SELECT " & lookupValue)
    cmdCrafter.AddRawSQLText(" FROM " & relatedTable)
    cmdCrafter.AddRawSQLText(" WHERE " & relatedID & " = ")
    cmdCrafter.AddSQLParameter(relatedID, currentIDvalue, DbType.String)

    Dim cmd = cmdCrafter.BuildDbCommand

    Return DAO.DB.ExecuteScalar(cmd).ToString
  End Function

  ''' <summary>
  ''' Always reads the first row. A DBNull value becomes an empty string.
  ''' </summary>
  Private Function GetDirectValue(dtcolumn As DataColumn, dtLocalData As DataTable) As String

    Return dtLocalData.Rows(0).Item(dtcolumn).ToString

  End Function

  ''' <summary>
  ''' Appends one pending row, so the next Add_Params call inserts it.
  ''' </summary>
  Private Sub StoreParam(ByRef p_dtParams As DataTable,
                         p_requestGUID As Guid,
                         p_ParamName As String,
                         p_paramValue As String)

    Dim schSRP As New Schema.SwitchRequestParameter

    Dim dtRow As DataRow = p_dtParams.NewRow()

    With dtRow
      .Item(schSRP.Fn(Schema.SwitchRequestParameter.Fields.requestGUID)) = p_requestGUID
      .Item(schSRP.Fn(Schema.SwitchRequestParameter.Fields.Parameter_Name)) = p_ParamName
      .Item(schSRP.Fn(Schema.SwitchRequestParameter.Fields.Parameter_Value)) = p_paramValue
    End With
    p_dtParams.Rows.Add(dtRow)


  End Sub

  ''' <summary>
  ''' The table is shaped from the SwitchRequestParameter schema, so its columns match what
  ''' Add_Params' adapter expects.
  ''' </summary>
  Private Function buildParamsDataTable() As DataTable

    Dim schParams As New Schema.SwitchRequestParameter
    Dim DO_dao As New DAOHelper
    Return DAOHelper.StandardData.GetTableFromSchema(DO_dao, schParams)

  End Function

  ''' <summary>
  ''' Builds an INSERT where StartDate, OrderGUID and PrecursorGUID appear only when they are not
  ''' their default values. The column list and the value list use the same tests in the same order,
  ''' so they stay aligned. For example, with no date, no work order and a precursor set, the
  ''' columns are GUID, SwitchGUID, UserGUID, ScriptGUID, PrecursorGUID and status.
  ''' </summary>
  Private Function SubmitRequest(requestGUID As Guid,
                       scriptGUID As Guid,
                       switchGUID As Guid,
                       userGUID As Guid,
                       woGuid As Guid,
                       precursorGuid As Guid,
                       Optional startDate As Date = Nothing) As Boolean

    Dim da As Data.Common.DbDataAdapter
    Dim DAO As New DAOHelper
    Dim schmSR As New Schema.SwitchRequest

    ' This value is written into the status column. Callers replace it afterwards through
    ' UpdateRequestStatus.
    Dim _genericUserID As Integer = 255
    Dim _dbcnx As Data.Common.DbConnection
    Dim _dbCmd As Data.Common.DbCommand
    Dim _dbCmdCrafter As DAOHelper.DAOCommandBuilder
    Dim _returnVal As Integer


    da = DAO.GetAdapterWithCommandBuilder()
    _dbcnx = DAO.DB.CreateConnection()
    _dbCmdCrafter = New DAOHelper.DAOCommandBuilder(DAO)
    _dbCmd = _dbcnx.CreateCommand


    _dbCmdCrafter.AddRawSQLText(" INSERT INTO " & schmSR.TableName)
    _dbCmdCrafter.AddRawSQLText("( " & schmSR.Fn(Schema.SwitchRequest.Fields.GUID))
    _dbCmdCrafter.AddRawSQLText(", " & schmSR.Fn(Schema.SwitchRequest.Fields.SwitchGUID))
    _dbCmdCrafter.AddRawSQLText(", " & schmSR.Fn(Schema.SwitchRequest.Fields.UserGUID))
    _dbCmdCrafter.AddRawSQLText(", " & schmSR.Fn(Schema.SwitchRequest.Fields.ScriptGUID))
    If startDate <> Date.MinValue Then
      _dbCmdCrafter.AddRawSQLText(", " & schmSR.Fn(Schema.SwitchRequest.Fields.StartDate))
    End If
    If woGuid <> Guid.Empty Then
      _dbCmdCrafter.AddRawSQLText(", " & schmSR.Fn(Schema.SwitchRequest.Fields.OrderGUID))
    End If
    If precursorGuid <> Guid.Empty Then
      _dbCmdCrafter.AddRawSQLText(", " & schmSR.Fn(Schema.SwitchRequest.Fields.PrecursorGUID))
    End If
    _dbCmdCrafter.AddRawSQLText(", " & schmSR.Fn(Schema.SwitchRequest.Fields.status) & " )")
    _dbCmdCrafter.AddRawSQLText(" VALUES ( '" & requestGUID.ToString & "'")
    _dbCmdCrafter.AddRawSQLText(", '" & switchGUID.ToString & "'")
    _dbCmdCrafter.AddRawSQLText(", '" & userGUID.ToString & "'")
    _dbCmdCrafter.AddRawSQLText(", '" & scriptGUID.ToString & "'")
    If startDate <> Date.MinValue Then
      ' The date is placed into the SQL text in the current culture's ToString format.
      _dbCmdCrafter.AddRawSQLText(", '" & startDate.ToString & "'")
    End If
    If woGuid <> Guid.Empty Then
      _dbCmdCrafter.AddRawSQLText(", '" & woGuid.ToString & "'")
    End If
    If precursorGuid <> Guid.Empty Then
      _dbCmdCrafter.AddRawSQLText(", '" & precursorGuid.ToString & "'")
    End If
    _dbCmdCrafter.AddRawSQLText(", " & _genericUserID & " )")
    _dbCmd = _dbCmdCrafter.BuildDbCommand

    ' The scalar result is not used. CInt(Nothing) gives 0, and the method returns True whenever
    ' the command does not throw.
    _returnVal = CInt(DAO.DB.ExecuteScalar(_dbCmd))


    Return True

  End Function

  ''' <summary>
  ''' Returns the named column of the first row as text, with DBNull becoming an empty string.
  ''' </summary>
  Private Function getParameterValue(modelStateDataTable As DataTable, parameter_name As String) As String
    '######################################################################
    ' Purpose: Parses out the Paramter value from the given DataTable
    '
    '  Inputs: modelStateDataTable = ModelState data table
    '          parameter_name = the name of the parameter you want
    ' Outputs: Value
    '######################################################################
    'Load the given datatable
    Dim dtData As DataTable = modelStateDataTable

    'Get the param_name of the data
    Return dtData.Rows(0).Item(parameter_name).ToString

  End Function

  Private Function getUserGUID(userPrivs As Privileges) As Guid
    Return userPrivs.UserGUID
  End Function

  ''' <summary>
  ''' The "SwitchGUID" key takes priority. Next comes the first row's SwitchGUID column, when the
  ''' table has any columns. Guid.Empty is the fallback. A table that has columns but no SwitchGUID
  ''' column throws.
  ''' </summary>
  Private Function GetSwitchGUID(dtModelState As DataTable,
                                 p_modelState As ModelState) As Guid
    '######################################################################
    ' Purpose: Parses out the Switch GUID from the given DataTable
    '
    '  Inputs: dtModelState = ModelState data table
    '
    ' Outputs: Value
    '######################################################################
    Dim _result As Guid
    If p_modelState.HashTable("SwitchGUID") IsNot Nothing Then
      _result = CType(p_modelState.HashTable("SwitchGUID"), Guid)
    Else
      If dtModelState.Columns.Count > 0 Then
        Return New Guid(dtModelState.Rows(0).Item("SwitchGUID").ToString)
      Else
        _result = Guid.Empty
      End If
    End If

    Return _result

  End Function

  ''' <summary>
  ''' The caller supplies "RequestId" and a "ScriptParameters" DataTable whose pending rows already
  ''' carry that request GUID. Without a userPrivs argument, m_UserPrivs is used.
  ''' </summary>
  Friend Sub Do_NewRequest(modState As ModelState, Optional userPrivs As Privileges = Nothing)
    Dim requestId As Guid = CType(modState.HashTable("RequestId"), Guid)
    Dim scriptId As Guid = CType(modState.HashTable("ScriptGUID"), Guid)
    Dim switchId As Guid = CType(modState.HashTable("SwitchGUID"), Guid)
    Dim scriptParameters As DataTable = CType(modState.HashTable("ScriptParameters"), DataTable)
    Dim objUserPrivs As Privileges

    If userPrivs Is Nothing Then
      objUserPrivs = Me.m_UserPrivs
    Else
      objUserPrivs = userPrivs
    End If

    ' And does not short-circuit, so both the insert and the parameter save always run.
    ' NotExecuted is set only when both succeed; otherwise the status written by SubmitRequest
    ' stays.
    If SubmitRequest(requestId, scriptId, switchId, objUserPrivs.UserGUID, Guid.Empty, Guid.Empty) _
    And AddSwitchRequestParameters_Save(scriptParameters) Then
      UpdateRequestStatus(requestId, DTO.Table.SwitchRequest.ProcessStatus.NotExecuted)
    End If

  End Sub

  ''' <summary>
  ''' Returns one row per matching log/return-value pair, joined on RequestGUID. Fn(..., True)
  ''' table-qualifies the column names because RequestGUID exists in both tables.
  ''' </summary>
  Friend Function GetScriptErrorMessage(requestID As Guid) As DataSet
    Dim DO_dao As New DAOHelper()
    Dim DO_cmndCrafter As New DAOHelper.DAOCommandBuilder(DO_dao)
    Dim subCmd As Data.Common.DbCommand
    Dim schSWRV As New Schema.SwitchRequestReturnValue
    Dim schSWRL As New Schema.SwitchRequestLog
    Dim dssw As New DataSet

    DO_cmndCrafter.AddRawSQLText("SELECT ")
    DO_cmndCrafter.AddRawSQLText(schSWRV.Fn(Schema.SwitchRequestReturnValue.Fields.ErrorMesssage) & ",")
    DO_cmndCrafter.AddRawSQLText(schSWRV.Fn(Schema.SwitchRequestReturnValue.Fields.NotificationMessage) & ",")
    DO_cmndCrafter.AddRawSQLText(schSWRV.Fn(Schema.SwitchRequestReturnValue.Fields.ReturnValue) & ",")
    DO_cmndCrafter.AddRawSQLText(schSWRL.Fn(Schema.SwitchRequestLog.Fields.CommData) & ",")
    DO_cmndCrafter.AddRawSQLText(schSWRL.Fn(Schema.SwitchRequestLog.Fields.EventData) & ",")
    DO_cmndCrafter.AddRawSQLText(schSWRL.Fn(Schema.SwitchRequestLog.Fields.TraceData))
    DO_cmndCrafter.AddRawSQLText(" FROM ")
    DO_cmndCrafter.AddRawSQLText(schSWRL.TableName)
    DO_cmndCrafter.AddRawSQLText(" INNER JOIN ")
    DO_cmndCrafter.AddRawSQLText(schSWRV.TableName & " ON " & schSWRL.Fn(Schema.SwitchRequestLog.Fields.RequestGUID, True) & " = " & schSWRV.Fn(Schema.SwitchRequestReturnValue.Fields.RequestGUID, True))
    DO_cmndCrafter.AddRawSQLText(" WHERE ")
    'SELECT SCHEMA
    DO_cmndCrafter.AddSQLExpression(schSWRL.Fn(Schema.SwitchRequestLog.Fields.RequestGUID, True), "=", schSWRL.Fn(Schema.SwitchRequestLog.Fields.RequestGUID), requestID, DbType.Guid, True)
    subCmd = DO_cmndCrafter.BuildDbCommand()

    DO_dao.FillDataset(dssw, subCmd)

    Return dssw

  End Function

End Class
