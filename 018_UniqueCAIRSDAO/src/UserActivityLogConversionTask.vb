' Converts serialized model-state activity log entries into field detail records, driven by rows
' in a conversion task table. RunConversion selects every task with Available status and runs them
' one after another. Each run fetches up to the task's per-iteration count of log model states
' whose activity date falls in the task's range, oldest first. It deserializes each one into a
' logger that writes field details, and deletes the converted model-state rows in batches. A task
' detail row records the pending count at the start of the run and the processed count, status and
' message at the end.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display.Keys.UserActivityLogConversionTask
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.Meta.Process
Imports Unique.Utilities

Public Class UserActivityLogConversionTask
    Inherits DAOBase

    ''' <summary>
    ''' Deletes of converted rows are sent as a group of OR-ed LogGUID conditions. The group is
    ''' flushed when it reaches this size, so one delete query carries at most 1000 conditions.
    ''' </summary>
    Private Const MAX_DELETE_RECORDS_PER_QUERY As Integer = 1000

    Public Sub New()
        MyBase.New(Settings)
    End Sub


#Region "Helper Settings"

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.UserActivityLogConversionTask()
        Dim helper As DAOBaseHelper = New DAOBaseHelper(m_actionClass, "User Activity Log Conversion Tasks")
        helper.SourceSchema = New CAIRS.Common.Schema.UserActivityLogConversionTask
        helper.Displays.InsertUpdate = "UserActivityLogConversionTask.InsertUpdate"
        helper.Displays.ListClass = New DisplayList()
        Return helper
    End Function

#End Region


    ''' <summary>
    ''' Stores the privileges in m_UserPrivs, which RunConversion_Task passes to every Logger, so it
    ''' must be set before any task runs. An exception that escapes one task stops this loop and
    ''' leaves the remaining tasks untouched.
    ''' </summary>
    Friend Sub RunConversion(ByVal p_modelState As Utilities.ModelState, ByVal p_userPrivs As Common.Privileges)
        Me.m_UserPrivs = p_userPrivs

        'Get All Pending tasks 
        Dim schUserActivityLogConversionTask As New CAIRS.Common.Schema.UserActivityLogConversionTask()
        Dim dtTask As DataTable = Me.DoSelectWithoutDisplay(schUserActivityLogConversionTask.TableName, New Utilities.Search.Item(schUserActivityLogConversionTask.Fn(CAIRS.Common.Schema.UserActivityLogConversionTask.Fields.Status), "=", CAIRS.Common.Schema.UserActivityLogConversionTask.Status.Available, DbType.Byte))

        ' Column ordinals are looked up once here so that the per-row reads in the loop avoid
        ' repeated name lookups.
        Dim colUserActivityLogConversionGUID As Integer = dtTask.Columns(schUserActivityLogConversionTask.Fn(CAIRS.Common.Schema.UserActivityLogConversionTask.Fields.GUID)).Ordinal
        Dim colStart_Date As Integer = dtTask.Columns(schUserActivityLogConversionTask.Fn(CAIRS.Common.Schema.UserActivityLogConversionTask.Fields.Activity_Start_Date)).Ordinal
        Dim colEnd_Date As Integer = dtTask.Columns(schUserActivityLogConversionTask.Fn(CAIRS.Common.Schema.UserActivityLogConversionTask.Fields.Activity_End_Date)).Ordinal
        Dim colRecords_Per_Iteration As Integer = dtTask.Columns(schUserActivityLogConversionTask.Fn(CAIRS.Common.Schema.UserActivityLogConversionTask.Fields.Records_To_Process_Per_Iteration)).Ordinal
        Dim colTask_Name As Integer = dtTask.Columns(schUserActivityLogConversionTask.Fn(CAIRS.Common.Schema.UserActivityLogConversionTask.Fields.Task_Name)).Ordinal
        Dim colIs_Recurring_Task As Integer = dtTask.Columns(schUserActivityLogConversionTask.Fn(CAIRS.Common.Schema.UserActivityLogConversionTask.Fields.Is_Recurring_Task)).Ordinal

        For Each drTask As DataRow In dtTask.Rows
            ' The dates are passed as raw objects so that the task method can turn DBNull into
            ' open bounds. The Integer and Boolean casts throw if those columns are null.
            RunConversion_Task(StringManip.ObjectToString(drTask(colTask_Name)), drTask(colUserActivityLogConversionGUID), drTask(colStart_Date), drTask(colEnd_Date), CType(drTask(colRecords_Per_Iteration), Integer), CType(drTask(colIs_Recurring_Task), Boolean), drTask)
        Next

    End Sub

    ''' <summary>
    ''' Sets the status on the task row and then saves the row's whole table, which is the task
    ''' table selected in RunConversion.
    ''' </summary>
    Private Sub MarkTaskAsCompleted(ByVal p_drTask As DataRow)
        Dim schUserActivityLogConversionTask As New CAIRS.Common.Schema.UserActivityLogConversionTask()
        p_drTask(schUserActivityLogConversionTask.Fn(CAIRS.Common.Schema.UserActivityLogConversionTask.Fields.Status)) = CAIRS.Common.Schema.UserActivityLogConversionTask.Status.Completed
        DoUpdateWithoutDisplay(p_drTask.Table)
    End Sub

    Private Sub RunConversion_Task(ByVal p_Task_Name As String, ByVal p_UserActivityLogConversionTaskGUID As Object, ByVal p_StartDate As Object, _
                                   ByVal p_EndDate As Object, ByVal p_RecordsPerIteration As Integer, ByVal p_IsRecurringTask As Boolean, _
                                   ByVal p_drTask As DataRow)
        ' Missing bounds become open ranges. A null start becomes DateTime.MinValue and a null end
        ' becomes DateTime.MaxValue, so the date filter then excludes nothing on that side.
        If p_StartDate Is Nothing OrElse p_StartDate Is DBNull.Value Then p_StartDate = DateTime.MinValue
        If p_EndDate Is Nothing OrElse p_EndDate Is DBNull.Value Then p_EndDate = DateTime.MaxValue

        ' Captured before the record fetch, so the recorded start time of the detail row includes
        ' the query time.
        Dim taskStartDateTime As DateTime = DateTime.Now
        Dim schUserActivityLogModelState As New CAIRS.Common.Schema.UserActivityLogModelState()

        ' Get a list of the records we are planning to convert
        Dim dtUserActivityLog_ModelState As DataTable = GetUserActivityLogModelStateRecords(schUserActivityLogModelState, p_StartDate, p_EndDate, p_RecordsPerIteration)
        ' Having nothing left in range means the task is finished; in this case no detail row is
        ' written.
        If dtUserActivityLog_ModelState.Rows.Count = 0 Then
            MarkTaskAsCompleted(p_drTask)
            Return
        End If

        Dim rowsConvertedToFieldDetails As Integer = 0 ' Number of records successfully converted to field details

        Dim lastStatus As CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.LastStatus ' value of this will depend upon whether task got aborted or completed
        Dim statusMessage As String = String.Empty 'To indicate reason of abortion/whether task completed with errors

        ' Calculate Records Pending to be processed. We will first get the total pending records before inserting our new line item in UserActivityLogConversionTaskDetail Table
        Dim totalRecordsPendingCnt As Integer = GetPendingRecordsCount(schUserActivityLogModelState, p_StartDate, p_EndDate)
        ' The detail row is saved as InProgress before conversion starts, so a run that aborts
        ' still leaves a row, which the Finally block below updates. The pending count covers
        ' every record in range, not just this batch. For example, with 2500 pending and 1000 per
        ' iteration, a run converts at most 1000; since 1000 is not 2500, a recurring task stays
        ' Available for the next run.
        Dim dtUserActivityLogConversionTaskDetail As DataTable = InsertUserActivityLogConversionTaskDetail(p_UserActivityLogConversionTaskGUID, totalRecordsPendingCnt, taskStartDateTime)

        Dim rowsFailed_During_Conversion As Integer ' No of records we failed to convert due to any exception

        Dim colUser_And_Contact_Activity_Log_ModelState As Integer = dtUserActivityLog_ModelState.Columns(schUserActivityLogModelState.Fn(CAIRS.Common.Schema.UserActivityLogModelState.Fields.ModelState)).Ordinal
        Dim colUser_And_Contact_Activity_Log_ID As Integer = dtUserActivityLog_ModelState.Columns(schUserActivityLogModelState.Fn(CAIRS.Common.Schema.UserActivityLogModelState.Fields.LogGUID)).Ordinal


        ' One serializer instance is reused to deserialize every row in the batch.
        Dim serializer As Serialize = New Serialize()


        ' Uses an OR group, so a flush deletes every model-state row whose LogGUID matches any
        ' collected item.
        Dim deleteSearchGroup As Utilities.Search.Group = New Utilities.Search.Group(Utilities.Search.SearchOperator.[OR])

        Try
            Try
                ' Now import the records (one by one) to field detail table
                For Each drUserActivityLog_ModelState As DataRow In dtUserActivityLog_ModelState.Rows
                    ' Called outside the per-record Try, so an exception from it goes to the outer
                    ' Catch and abandons the run instead of counting as one failed record.
                    DbPause.CheckPauseOrShutdown()

                    Try

                        ' The ModelState column is cast to a byte array and deserialized. A null
                        ' or non-binary value throws here, and the per-record Catch counts it as a
                        ' failure.
                        Dim activityLogger As New Common.WorkOrders.Logger(serializer.DeserializeModelState(CType(drUserActivityLog_ModelState(colUser_And_Contact_Activity_Log_ModelState), Byte())), m_UserPrivs)

                        activityLogger.ConvertModelStateToFieldDetails(GuidHelper.ObjectToGuid(drUserActivityLog_ModelState(colUser_And_Contact_Activity_Log_ID)))

                        'Line item successfully converted to field details; So add that in our delete group collection so that it could be deleted later
                        DoDeleteUserActivityLogModelStateRecord(deleteSearchGroup, schUserActivityLogModelState, drUserActivityLog_ModelState(colUser_And_Contact_Activity_Log_ID))


                        ' Counted only after the conversion and the queueing for deletion both
                        ' finish without an exception; a flush that happens inside that call is
                        ' covered too.
                        rowsConvertedToFieldDetails = rowsConvertedToFieldDetails + 1

                    Catch ex As Exception
                        ' Failed to convert the line item to field detail; Now we need to keep the record in the UserActivityLogModelState table so that we could resume the conversion task later.

                        rowsFailed_During_Conversion += 1

                        ' Per-record errors go only to the event log; the status message stored in
                        ' the detail row reports just the number of failures.
                        Common.EventLogWriter.WriteToEventLog("Error while processing User Activity Log Conversion Task - " & p_Task_Name & " : " & ex.Message.ToString, Diagnostics.EventLogEntryType.Error)
                    End Try
                Next 'Line item records

                'Delete all pending deletables
                If deleteSearchGroup.HasItems() Then DoDeleteUserActivityLogModelStateRecord(deleteSearchGroup, schUserActivityLogModelState, Nothing, True)

                ' Task Completed
                If rowsFailed_During_Conversion > 0 Then
                    ' For example, 3 failures produce "Completed with errors. No of records failed
                    ' = 3. Check Event Log for details."
                    statusMessage = "Completed with errors. No of records failed = " & CStr(rowsFailed_During_Conversion) & ". Check Event Log for details."
                Else
                    statusMessage = "Completed successfully without any errors."
                End If

                ' The run is marked Complete even when some records failed; only an exception that
                ' escapes the loop or the final flush sets Abandoned.
                lastStatus = CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.LastStatus.Complete

            Catch ex As Exception
                ' The message includes the stack trace and can be long, so
                ' UpdateUserActivityLogConversionTaskDetail cuts it to the column length.
                statusMessage = "Task aborted with error: " & ex.Message & vbCrLf & ex.StackTrace
                lastStatus = CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.LastStatus.Abandoned
                ' Rethrown after the status is recorded. The Finally block still writes the detail
                ' row, then the exception leaves RunConversion and the completion check below is
                ' skipped.
                Throw ex
            End Try
        Finally

            ' Update the Task Detail 
            UpdateUserActivityLogConversionTaskDetail(dtUserActivityLogConversionTaskDetail, rowsConvertedToFieldDetails, lastStatus, statusMessage)
        End Try


        ' If Task is not recurriing (i.e. completes only from start date to end date) or conversion got completed successfully(either complete date range or all records were completed)
        If rowsConvertedToFieldDetails = totalRecordsPendingCnt OrElse Not p_IsRecurringTask Then
            ' Reached only when the run was not aborted. If any record failed, or the batch limit
            ' kept some records back, the converted count is below the pending count, so a
            ' recurring task stays Available.
            MarkTaskAsCompleted(p_drTask)
        End If
    End Sub

#Region " UserActivityLogModelState Related Functions "

    ''' <summary>
    ''' Fetches at most p_RecordsPerIteration rows, oldest activity date first, so each run works
    ''' forward through the date range. LogGUID is qualified with its table name because both joined
    ''' tables take part in the query.
    ''' </summary>
    Private Function GetUserActivityLogModelStateRecords(ByVal schUserActivityLogModelState As CAIRS.Common.Schema.UserActivityLogModelState, ByVal p_StartDate As Object, ByVal p_EndDate As Object, ByVal p_RecordsPerIteration As Integer) As DataTable
        Dim schUserActivityLog As New CAIRS.Common.Schema.UserActivityLog
        Dim oQryObj As QueryConstructor = GetUserActivityLogModelStateRecordsQueryObjectWithoutFields(schUserActivityLog, schUserActivityLogModelState, p_StartDate, p_EndDate)

        With oQryObj
            .SelectFieldList.Add(New QueryConstructor.FieldWrapper(schUserActivityLogModelState.Fn(CAIRS.Common.Schema.UserActivityLogModelState.Fields.LogGUID), schUserActivityLogModelState.TableName))
            .SelectFieldList.Add(New QueryConstructor.FieldWrapper(schUserActivityLogModelState.Fn(CAIRS.Common.Schema.UserActivityLogModelState.Fields.ModelState)))
            .SelectFieldList.Add(New QueryConstructor.FieldWrapper(schUserActivityLog.Fn(CAIRS.Common.Schema.UserActivityLog.Fields.Activity_Date)))
            .Top = New QueryConstructor.TopWrapper(p_RecordsPerIteration, False)
            .OrderBySortItemList.Add(New CoreBase.Root.DAOCore.DAODataCommand.SortItem(schUserActivityLog.Fn(CAIRS.Common.Schema.UserActivityLog.Fields.Activity_Date), CoreBase.Root.DAOCore.DAODataCommand.SortItem.SortDirection.Ascending))
            Return .FillDataTable("Table1")
        End With
    End Function

    ''' <summary>
    ''' Builds the FROM, JOIN and WHERE parts shared by the fetch and the count, so that both cover
    ''' the same records. The inner join drops model states that have no matching log row, and both
    ''' date bounds are inclusive and compared as dates.
    ''' </summary>
    Private Function GetUserActivityLogModelStateRecordsQueryObjectWithoutFields(ByVal schUserActivityLog As CAIRS.Common.Schema.UserActivityLog, ByVal schUserActivityLogModelState As CAIRS.Common.Schema.UserActivityLogModelState, ByVal p_StartDate As Object, ByVal p_EndDate As Object) As QueryConstructor
        Dim qryObj As New QueryConstructor()

        With qryObj
            Dim fldUserActivityLogModelState_LogID As New QueryConstructor.FieldWrapper(schUserActivityLogModelState.Fn(CAIRS.Common.Schema.UserActivityLogModelState.Fields.LogGUID), schUserActivityLogModelState.TableName)
            .FirstTable = New QueryConstructor.TableWrapper(schUserActivityLogModelState.TableName)
            .JoinList.Add(New QueryConstructor.JoinWrapper(QueryConstructor.JoinWrapper.JoinTypeEnum.INNER_JOIN, New QueryConstructor.TableWrapper(schUserActivityLog.TableName), fldUserActivityLogModelState_LogID, New QueryConstructor.FieldWrapper(schUserActivityLog.Fn(CAIRS.Common.Schema.UserActivityLog.Fields.GUID), schUserActivityLog.TableName)))

            Dim searchGrp As New Utilities.Search.Group()
            searchGrp.Items.Add(New Utilities.Search.Item(schUserActivityLog.Fn(CAIRS.Common.Schema.UserActivityLog.Fields.Activity_Date), ">=", p_StartDate, DbType.Date))
            searchGrp.Items.Add(New Utilities.Search.Item(schUserActivityLog.Fn(CAIRS.Common.Schema.UserActivityLog.Fields.Activity_Date), "<=", p_EndDate, DbType.Date))

            .WhereSearchGroup = searchGrp
        End With
        Return qryObj
    End Function

    ''' <summary>
    ''' Runs COUNT(*) over the same join and filter and casts the single cell of the result to
    ''' Integer.
    ''' </summary>
    Private Function GetPendingRecordsCount(ByVal schUserActivityLogModelState As CAIRS.Common.Schema.UserActivityLogModelState, ByVal p_StartDate As Object, ByVal p_EndDate As Object) As Integer
        Dim schUserActivityLog As New CAIRS.Common.Schema.UserActivityLog
        Dim oQryObj As QueryConstructor = GetUserActivityLogModelStateRecordsQueryObjectWithoutFields(schUserActivityLog, schUserActivityLogModelState, p_StartDate, p_EndDate)

        With oQryObj
            .SelectFieldList.Add(New QueryConstructor.FieldWrapper("COUNT(*)", Nothing))
            Return CType(.FillDataTable("Table1").Rows(0)(0), Integer)
        End With
    End Function

    ''' <summary>
    ''' Appends a LogGUID condition when one is given, then deletes and clears the group once it
    ''' holds 1000 items or when forced; the group can then be reused. For example, 2300 successful
    ''' conversions flush at 1000 and 2000, and the forced call after the loop deletes the last 300.
    ''' The forced call with Nothing adds no item.
    ''' </summary>
    Private Sub DoDeleteUserActivityLogModelStateRecord(ByRef p_srchGrp As Utilities.Search.Group, ByVal schUserActivityLogModelState As CAIRS.Common.Schema.UserActivityLogModelState, Optional ByVal p_logGUID As Object = Nothing, Optional ByVal isForceExecute As Boolean = False)
        If p_logGUID IsNot Nothing Then p_srchGrp.AddItemToSearch(New Utilities.Search.Item(schUserActivityLogModelState.Fn(CAIRS.Common.Schema.UserActivityLogModelState.Fields.LogGUID), "=", p_logGUID, DbType.Guid))

        ' Run the deletion only when the search items reach 1000 or when forced
        If (p_srchGrp.Items.Count >= MAX_DELETE_RECORDS_PER_QUERY) OrElse (isForceExecute = True) Then
            DeleteRecordsMatchingSearch(schUserActivityLogModelState.TableName, p_srchGrp, New DAOHelper)
            p_srchGrp.Items.Clear()
        End If
    End Sub

#End Region

#Region " Task Detail Related Functions "

    ''' <summary>
    ''' Builds a one-row table from the schema with a new GUID, InProgress status, zero records
    ''' processed and no end date, then saves it. The table is returned so that the later update
    ''' changes this same row instead of inserting a new one.
    ''' </summary>
    Private Function InsertUserActivityLogConversionTaskDetail(ByVal p_UserActivityLogConversionTaskGUID As Object, ByVal p_Records_Pending As Integer, ByVal p_startDate As DateTime) As DataTable
        Dim schUserActivityLogConversionTaskDetail As New CAIRS.Common.Schema.UserActivityLogConversionTaskDetail()

        Dim dtDetail As DataTable = CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(schUserActivityLogConversionTaskDetail)
        Dim drDetail As DataRow = dtDetail.NewRow()

        With drDetail
            .Item(schUserActivityLogConversionTaskDetail.Fn(CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.Fields.GUID)) = Guid.NewGuid
            .Item(schUserActivityLogConversionTaskDetail.Fn(CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.Fields.UserActivityLogConversionTaskGUID)) = p_UserActivityLogConversionTaskGUID
            .Item(schUserActivityLogConversionTaskDetail.Fn(CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.Fields.Last_Status)) = CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.LastStatus.InProgress
            .Item(schUserActivityLogConversionTaskDetail.Fn(CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.Fields.Status_Message)) = DBNull.Value
            .Item(schUserActivityLogConversionTaskDetail.Fn(CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.Fields.Process_Start_Date)) = p_startDate
            .Item(schUserActivityLogConversionTaskDetail.Fn(CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.Fields.Process_End_Date)) = DBNull.Value
            .Item(schUserActivityLogConversionTaskDetail.Fn(CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.Fields.Records_Processed)) = 0
            .Item(schUserActivityLogConversionTaskDetail.Fn(CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.Fields.Records_Pending)) = p_Records_Pending
        End With
        dtDetail.Rows.Add(drDetail)

        DoUpdateWithoutDisplay(dtDetail)
        Return dtDetail
    End Function

    Private Sub UpdateUserActivityLogConversionTaskDetail(ByVal dtUserActivityLogConversionTaskDetail As DataTable, ByVal p_RecordsProcessed As Integer, ByVal p_LastStatus As CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.LastStatus, ByVal p_StatusMessage As String)
        Dim schUserActivityLogConversionTaskDetail As New CAIRS.Common.Schema.UserActivityLogConversionTaskDetail()

        ' Cuts the message to the column's maximum length so that a long abort message with a
        ' stack trace still fits the column on save.
        If p_StatusMessage.Length > schUserActivityLogConversionTaskDetail.DBFieldItem(CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.Fields.Status_Message).MaxLength Then
            p_StatusMessage = p_StatusMessage.Substring(0, schUserActivityLogConversionTaskDetail.DBFieldItem(CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.Fields.Status_Message).MaxLength)
        End If

        ' Relies on the table holding only the row added by
        ' InsertUserActivityLogConversionTaskDetail.
        Dim drTaskDetail As DataRow = dtUserActivityLogConversionTaskDetail.Rows(0)
        With drTaskDetail

            .Item(schUserActivityLogConversionTaskDetail.Fn(CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.Fields.Last_Status)) = p_LastStatus
            .Item(schUserActivityLogConversionTaskDetail.Fn(CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.Fields.Status_Message)) = StringManip.StringToDbObject(p_StatusMessage)
            ' The end time is taken here at the moment of update, so for an aborted run it marks
            ' when the failure was recorded.
            .Item(schUserActivityLogConversionTaskDetail.Fn(CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.Fields.Process_End_Date)) = DateTime.Now
            .Item(schUserActivityLogConversionTaskDetail.Fn(CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.Fields.Records_Processed)) = p_RecordsProcessed

        End With

        DoUpdateWithoutDisplay(dtUserActivityLogConversionTaskDetail)
    End Sub

#End Region

    ''' <summary>
    ''' Shared across instances and replaced each time Settings runs.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.UserActivityLogConversionTask
End Class
