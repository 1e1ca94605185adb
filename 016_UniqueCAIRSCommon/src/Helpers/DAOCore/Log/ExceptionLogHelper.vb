' Records exceptions and log messages as rows in one of two database tables, and deletes detail
' rows by their parent key. The LogException overloads put the exception text into a ModelState
' hash table under schema field names. DoInsertExceptionDirect then reads those entries back,
' chooses the table by whether a service GUID is present, and stores the outcome under the
' "ReturnValue" key. The direct-insert functions bypass the ModelState but call the same two
' private insert builders. Every database call goes through the one DAO manager created in the
' constructor.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities

Namespace Helpers.DAOCore.Log

Public Class ExceptionLogHelper
    Private m_DAOManager As IDAOManager

    ''' <summary>
    ''' Creates the DAO manager once per helper instance, so all inserts and deletes from this
    ''' object share it.
    ''' </summary>
    Sub New()
        DAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
    End Sub

    Private Property DAOManager As IDAOManager
        Get
            Return m_DAOManager
        End Get
        Set(value As IDAOManager)
            m_DAOManager = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps the call in a temporary ModelState with an empty action key, which is disposed once
    ''' logging has finished.
    ''' </summary>
    Public Sub LogException(ServeEx As Exception, ErrorCausedByMethod As String)
        Using p_ModelState As ModelState = New ModelState(String.Empty)
            LogException(p_ModelState, ServeEx, ErrorCausedByMethod)
        End Using
    End Sub

    ''' <summary>
    ''' Same as the overload above, except that the caller's action key is written to the Action
    ''' field.
    ''' </summary>
    Public Sub LogException(ByVal actionKey As String, ByVal exServer As Exception, ByVal ErrorCausedByMethod As String)
        Using p_ModelState As ModelState = New ModelState(actionKey)
            LogException(p_ModelState, exServer, ErrorCausedByMethod)
        End Using
    End Sub

    ''' <summary>
    ''' Fills the ModelState with the exception details and inserts them. Any failure, thrown or
    ''' reported, is written to the event log instead of reaching the caller, so logging never
    ''' raises an error of its own.
    ''' </summary>
    Public Sub LogException(ByVal p_ModelState As ModelState, ByVal exServer As Exception, ByVal ErrorCausedByMethod As String)
        Dim Sch As ServiceExceptionLog = New ServiceExceptionLog
        ' The prefix is added before truncation, so it takes up part of the 50-character limit
        ' below.
        ErrorCausedByMethod = "Error in method: " & ErrorCausedByMethod

        ' DoInsertExceptionDirect uses HashTable.Add for "ReturnValue". Clearing any earlier value
        ' first lets the same ModelState be logged more than once.
        p_ModelState.HashTable.Remove("ReturnValue")
        ' "Error in method: " is 17 characters, so at most 33 characters of the method name are
        ' kept. A 40-character name loses its last 7.
        p_ModelState.HashTable(Sch.Fn(ServiceExceptionLog.Fields.System, False)) = Left(ErrorCausedByMethod, 50)
        p_ModelState.HashTable(Sch.Fn(ServiceExceptionLog.Fields.Message, False)) = exServer.Message
        p_ModelState.HashTable(Sch.Fn(ServiceExceptionLog.Fields.Description, False)) = EventLogEntryType.Error.ToString
        p_ModelState.HashTable(Sch.Fn(ServiceExceptionLog.Fields.FullException, False)) = exServer.ToString
        p_ModelState.HashTable(Sch.Fn(ServiceExceptionLog.Fields.Action, False)) = p_ModelState.ActionKey

        Try
            DoInsertExceptionDirect(p_ModelState)
            ' A normal return from DoInsertExceptionDirect always leaves a Boolean here. False
            ' means the INSERT affected no rows.
            If Not CBool(p_ModelState.HashTable("ReturnValue")) Then
                EventLogWriter.WriteToEventLog("Service Exception Log table NOT updated; " & ErrorCausedByMethod, EventLogEntryType.Error)
            End If
        Catch ex As Exception
            ' Catches failures from the insert itself, such as database errors, so they are
            ' reported through the event log.
            EventLogWriter.WriteToEventLog(ex.Message & ": ""ServiceExceptionLog.Do_Insert(p_ModelState)"" FAILED in ""DAOBase.LogToServiceExceptionLog"" method", EventLogEntryType.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the GUID-carrying overload in a temporary ModelState with an empty action key.
    ''' </summary>
    Public Sub LogException(ServeEx As Exception, ErrorCausedByMethod As String, ServiceGUID As Guid)
        Using p_ModelState As ModelState = New ModelState(String.Empty)
            LogException(p_ModelState, ServeEx, ErrorCausedByMethod, ServiceGUID)
        End Using
    End Sub

    ''' <summary>
    ''' Fills the keys of the detail schema, including the parent service GUID that
    ''' DoInsertExceptionDirect reads to choose a table. The System text is not truncated here.
    ''' </summary>
    Public Sub LogException(ByVal p_ModelState As ModelState, ByVal ServeEx As Exception, ByVal ErrorCausedByMethod As String, ByVal ServiceGUID As Guid)
        Dim Sch As ServiceManagerLoggingDetail = New ServiceManagerLoggingDetail
        ErrorCausedByMethod = "Error in method: " & ErrorCausedByMethod

        ' Removed for the same reason as in the other overload: the later Add must not meet an
        ' existing key.
        p_ModelState.HashTable.Remove("ReturnValue")
        p_ModelState.HashTable(Sch.Fn(ServiceManagerLoggingDetail.Fields.ServiceManagerLogGUID, False)) = ServiceGUID
        p_ModelState.HashTable(Sch.Fn(ServiceManagerLoggingDetail.Fields.System, False)) = ErrorCausedByMethod
        p_ModelState.HashTable(Sch.Fn(ServiceManagerLoggingDetail.Fields.Message, False)) = ServeEx.Message
        p_ModelState.HashTable(Sch.Fn(ServiceManagerLoggingDetail.Fields.Description, False)) = EventLogEntryType.Error.ToString
        p_ModelState.HashTable(Sch.Fn(ServiceManagerLoggingDetail.Fields.FullException, False)) = ServeEx.ToString
        p_ModelState.HashTable(Sch.Fn(ServiceManagerLoggingDetail.Fields.Action, False)) = p_ModelState.ActionKey

        Try
            DoInsertExceptionDirect(p_ModelState)
            If Not CBool(p_ModelState.HashTable("ReturnValue")) Then
                EventLogWriter.WriteToEventLog("Service Exception Log table NOT updated; " & ErrorCausedByMethod, EventLogEntryType.Error)
            End If
        Catch ex As Exception
            EventLogWriter.WriteToEventLog(ex.Message & ": ""ServiceExceptionLog.Do_Insert(p_ModelState)"" FAILED in ""DAOBase.LogToServiceExceptionLog"" method", EventLogEntryType.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the six values using the detail schema's field names, inserts one row, and records
    ''' success as "ReturnValue". It throws if that key is already present, so callers clear it
    ''' first.
    ''' </summary>
    Public Sub DoInsertExceptionDirect(p_modelState As ModelState)
        Dim Sch As ServiceManagerLoggingDetail = New ServiceManagerLoggingDetail()

        ' A non-empty GUID selects the detail table. Guid.Empty selects the exception log table,
        ' which has no parent column.
        Dim serviceGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable(Sch.Fn(ServiceManagerLoggingDetail.Fields.ServiceManagerLogGUID, False)))
        Dim system As String = CStr(p_modelState.HashTable(Sch.Fn(ServiceManagerLoggingDetail.Fields.System, False)))
        Dim action As String = CStr(p_modelState.HashTable(Sch.Fn(ServiceManagerLoggingDetail.Fields.Action, False)))
        Dim message As String = CStr(p_modelState.HashTable(Sch.Fn(ServiceManagerLoggingDetail.Fields.Message, False)))
        Dim description As String = CStr(p_modelState.HashTable(Sch.Fn(ServiceManagerLoggingDetail.Fields.Description, False)))
        Dim fullException As String = CStr(p_modelState.HashTable(Sch.Fn(ServiceManagerLoggingDetail.Fields.FullException, False)))

        Dim boolValue As Boolean
        If (serviceGuid = Guid.Empty) Then
            boolValue = DoInsertExceptionDirect_NoServiceGuid(system, action, message, description, fullException)
        Else
            boolValue = DoInsertExceptionDirect_WithServiceGuid(Sch, serviceGuid, system, action, message, description, fullException)
        End If
        ' The result of ExecuteNonQuery is reduced to a Boolean here. Any exception from the
        ' insert propagates to the caller before this line runs.
        p_modelState.HashTable.Add("ReturnValue", boolValue)
    End Sub

    ''' <summary>
    ''' Same as DoInsertLogMessageDirect, but any exception is turned into a False result, so
    ''' callers can log without a Try block.
    ''' </summary>
    Public Function TryInsertLogMessageDirect(serviceGuid As Guid, system As String, action As String, message As String, description As String, fullException As String) As Boolean
        Try
            Return DoInsertLogMessageDirect(serviceGuid, system, action, message, description, fullException)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Chooses the table by the same Guid.Empty test as DoInsertExceptionDirect, but takes its
    ''' values as arguments instead of from a ModelState.
    ''' </summary>
    Public Function DoInsertLogMessageDirect(serviceGuid As Guid, system As String, action As String, message As String, description As String, fullException As String) As Boolean
        If (serviceGuid = Guid.Empty) Then
            Return DoInsertExceptionDirect_NoServiceGuid(system, action, message, description, fullException)
        Else
            Dim Sch As ServiceManagerLoggingDetail = New ServiceManagerLoggingDetail()
            Return DoInsertExceptionDirect_WithServiceGuid(Sch, serviceGuid, system, action, message, description, fullException)
        End If
    End Function

    ''' <summary>
    ''' Inserts one detail row linked to its parent through serviceGuid. It returns True only when
    ''' the command reports at least one affected row.
    ''' </summary>
    Private Function DoInsertExceptionDirect_WithServiceGuid(schLog As ServiceManagerLoggingDetail, serviceGuid As Guid, system As String, action As String, message As String, description As String, fullException As String) As Boolean
        ' Create INSERT command
        Dim Q As IInsertCommandBuilder = DAOManager.CreateInsertCommandBuilder(schLog.TableName)
        ' Each row gets a fresh primary GUID, so repeated identical messages still produce
        ' separate rows.
        Q.AddField(schLog.Fn(ServiceManagerLoggingDetail.Fields.GUID, False), Guid.NewGuid, DbType.Guid)
        Q.AddField(schLog.Fn(ServiceManagerLoggingDetail.Fields.ServiceManagerLogGUID, False), serviceGuid, DbType.Guid)
        ' Now is local server time, not UTC.
        Q.AddField(schLog.Fn(ServiceManagerLoggingDetail.Fields.Date_Time, False), Now, DbType.DateTime)
        Q.AddField(schLog.Fn(ServiceManagerLoggingDetail.Fields.System, False), CreateNonNullString(system), DbType.String)
        Q.AddField(schLog.Fn(ServiceManagerLoggingDetail.Fields.Action, False), CreateNonNullString(action), DbType.String)
        Q.AddField(schLog.Fn(ServiceManagerLoggingDetail.Fields.Message, False), CreateNonNullString(message), DbType.String)
        Q.AddField(schLog.Fn(ServiceManagerLoggingDetail.Fields.Description, False), CreateNonNullString(description), DbType.String)
        Q.AddField(schLog.Fn(ServiceManagerLoggingDetail.Fields.FullException, False), CreateNonNullString(fullException), DbType.String)

        Using dbCmd = Q.BuildDbCommand(True)
            Dim intResult = DAOManager.ExecutionManager.ExecuteNonQuery(dbCmd)
            Return intResult > 0
        End Using
    End Function

    ''' <summary>
    ''' Builds the same kind of INSERT as the GUID variant, against the exception log table and
    ''' without a parent key column.
    ''' </summary>
    Private Function DoInsertExceptionDirect_NoServiceGuid(system As String, action As String, message As String, description As String, fullException As String) As Boolean
        Dim Sch As ServiceExceptionLog = New ServiceExceptionLog

        Dim Q As IInsertCommandBuilder = DAOManager.CreateInsertCommandBuilder(Sch.TableName)
        Q.AddField(Sch.Fn(ServiceExceptionLog.Fields.GUID, False), Guid.NewGuid, DbType.Guid)
        Q.AddField(Sch.Fn(ServiceExceptionLog.Fields.Date_Time, False), Now, DbType.DateTime)
        Q.AddField(Sch.Fn(ServiceExceptionLog.Fields.System, False), CreateNonNullString(system), DbType.String)
        Q.AddField(Sch.Fn(ServiceExceptionLog.Fields.Action, False), CreateNonNullString(action), DbType.String)
        Q.AddField(Sch.Fn(ServiceExceptionLog.Fields.Message, False), CreateNonNullString(message), DbType.String)
        Q.AddField(Sch.Fn(ServiceExceptionLog.Fields.Description, False), CreateNonNullString(description), DbType.String)
        Q.AddField(Sch.Fn(ServiceExceptionLog.Fields.FullException, False), CreateNonNullString(fullException), DbType.String)

        Using dbCmd = Q.BuildDbCommand(True)
            Dim intResult = DAOManager.ExecutionManager.ExecuteNonQuery(dbCmd)
            Return intResult > 0
        End Using
    End Function

    ''' <summary>
    ''' Replaces missing text with a placeholder so that no string column is stored empty.
    ''' </summary>
    Private Function CreateNonNullString(strValue As String, Optional nullReplacementValue As String = "(undefined)") As String
        Dim returnValue As String = strValue
        ' In Visual Basic, comparing Nothing with String.Empty gives True, so both Nothing and ""
        ' become "(undefined)". A value of " " is kept unchanged.
        If strValue = String.Empty Then returnValue = nullReplacementValue
        Return returnValue
    End Function

    ''' <summary>
    ''' Deletes every detail row whose parent key equals srvMgrLogGUID. The number of rows deleted
    ''' is discarded.
    ''' </summary>
    Public Sub ResetAllLogs(ByVal srvMgrLogGUID As Guid)
        Dim Sch As ServiceManagerLoggingDetail = New ServiceManagerLoggingDetail

        Dim strKeyName As String = Sch.Fn(ServiceManagerLoggingDetail.Fields.ServiceManagerLogGUID, False)

        Dim Q = DAOManager.CreateCommandBuilder()

        ' The table name is added as raw SQL text, while the GUID is bound as a typed DbType.Guid
        ' value in the WHERE expression.
        Q.AddRawSQLText("DELETE FROM ")
        Q.AddRawSQLText(Sch.TableName)
        Q.AddWhereClause()
        Q.AddSQLExpression(strKeyName, "=", srvMgrLogGUID, DbType.Guid)

        Using dbCmd = Q.BuildDbCommand(True)
            ' The delete runs straight away. Exceptions from it reach the caller, unlike in
            ' LogException.
            DAOManager.ExecutionManager.ExecuteNonQuery(dbCmd)
        End Using

    End Sub


End Class

End Namespace
