' Provides data access for switch sync recurrence schedules, sync-record searches and connectivity
' records, built on the DAOBase framework. The recurrence DAO keeps one main schedule row per sync
' project and one detail row in a Daily, Weekly, Monthly or Yearly table, chosen by the main row's
' pattern. Saving deletes and reinserts inside a single transaction, while reading gathers all
' five tables into one DataSet returned through the model state's hash table. Detail rows are tied
' to the main row's GUID, but callers address a schedule by its project GUID. The search-group
' class turns a project and processing state into AND/OR filter groups, and the remaining classes
' configure the base DAO, with one forwarding inserts and updates to Connectivity.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Cairs
Imports Unique.Utilities.Search
Imports Unique.Utilities.Common
Imports System.Data.Common

''' <summary>
''' Reads, saves and removes a sync project's recurrence schedule; the GUID that callers pass in the
''' model state is matched against the project GUID column, not against the main row's own GUID.
''' </summary>
Public Class SwitchSyncRecurrenceMain
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' PrimaryKeyName is the project GUID rather than the row's GUID column, which agrees with
    ''' DoSelect and DoDelete filtering on SwitchSyncProjectGUID; rows sort by pattern name.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim daoSettings As New DAOBaseHelper(New Common.Actions.SwitchSyncRecurrenceMain, "SwitchSyncRecurrenceMain")
        daoSettings.PrimarySortField = Schema.SwitchSyncRecurrenceMain.Fields.RecurrencePattern.ToString
        daoSettings.SourceSchema = New Schema.SwitchSyncRecurrenceMain
        daoSettings.PrimaryKeyName = Schema.SwitchSyncRecurrenceMain.Fields.SwitchSyncProjectGUID.ToString
        daoSettings.Displays.InsertUpdate = "SwitchSyncRecurrenceMain.InsertUpdate"
        daoSettings.Displays.List = "SwitchSyncRecurrenceMain.List"
        Return daoSettings
    End Function

    ''' <summary>
    ''' Expects the model state entry "DataSet" to hold the edited rows. Only the main table's row
    ''' count is checked here; an empty main table leaves the database untouched and sets ErrorMsg
    ''' instead.
    ''' </summary>
    Protected Overrides Sub DoUpdate_UpdateData(p_modelState As Unique.Utilities.ModelState, allowAnyChange As Boolean)
        Dim dsCommits As New DataSet
        dsCommits = CType(p_modelState.HashTable("DataSet"), DataSet)

        Dim sourceSchema As New Schema.SwitchSyncRecurrenceMain
        If dsCommits.Tables(sourceSchema.TableName).Rows.Count > 0 Then

            insertInRecurrenceTables(dsCommits, p_modelState)
        Else
            p_modelState.HashTable("ErrorMsg") = "There is a problem that occurred updating switch sync recurrance schedule.  Recurrence Pattern was not saved."
        End If
    End Sub
    ''' <summary>
    ''' Replaces a project's schedule as one unit of work: delete its existing main rows, insert the
    ''' main row, then insert the matching detail row, all on one transaction. A failure at any step
    ''' therefore rolls back the delete too, and the old schedule survives. Only row 0 of each table
    ''' is written, and failures are reported through ErrorMsg rather than rethrown.
    ''' </summary>
    Public Sub insertInRecurrenceTables(ByVal dsRecurrence As DataSet, ByRef p_modelState As ModelState)
        Dim conn As DbConnection = Nothing
        Dim trans As DbTransaction = Nothing
        Try


            Dim recurrencerecguid As System.Guid = New Guid
            Dim recurrenceTableSchema As New Schema.SwitchSyncRecurrenceMain
            ' The project GUID comes from the incoming main row itself, so the delete targets
            ' whichever project that row belongs to.
            recurrencerecguid = CType(dsRecurrence.Tables(recurrenceTableSchema.TableName).Rows(0).Item(recurrenceTableSchema.Fn(Schema.SwitchSyncRecurrenceMain.Fields.SwitchSyncProjectGUID)), Guid)

            Dim DAO As New DAOHelper
            conn = DAO.DB.CreateConnection
            conn.Open()
            trans = conn.BeginTransaction()
            Dim cmm As New DAOHelper.DAOCommandBuilder(DAO)
            cmm.AddRawSQLText("DELETE FROM ")
            cmm.AddRawSQLText(recurrenceTableSchema.TableName)
            cmm.AddRawSQLText(" WHERE ")
            ' Clearing earlier main rows for the project first makes the insert below replace the
            ' schedule instead of adding a second main row for the same project.
            cmm.AddSQLExpression(Schema.SwitchSyncRecurrenceMain.Fields.SwitchSyncProjectGUID.ToString, "=", recurrencerecguid, DbType.Guid)
            DAO.DB.ExecuteNonQuery(cmm.BuildDbCommand(), trans)

            Dim cmmRec As New DAOHelper.DAOCommandBuilder(DAO)
            Dim dr As DataRow = dsRecurrence.Tables(recurrenceTableSchema.TableName).Rows(0)
            Dim strColsRec As String = ""
            Dim strValsRec As String = ""
            cmmRec.AddRawSQLText("INSERT INTO ")
            cmmRec.AddRawSQLText("SwitchSyncRecurrenceMain")
            ' Column names come straight from the DataTable, so they must match the database
            ' table's columns. Each name and value is prefixed with a comma, and Substring(1)
            ' drops the leading one: columns GUID and RecurrencePattern give
            ' ",GUID,RecurrencePattern", then "GUID,RecurrencePattern". A table with no columns
            ' leaves an empty string, Substring(1) throws, and the catch rolls back.
            For Each col As DataColumn In dr.Table.Columns
                strColsRec &= "," & col.ColumnName
                strValsRec &= "," & SqlLiteral(dr.Item(col))
            Next
            cmmRec.AddRawSQLText("(" & strColsRec.Substring(1) & ")")
            cmmRec.AddRawSQLText(" VALUES ")
            cmmRec.AddRawSQLText("(" & strValsRec.Substring(1) & ")")
            DAO.DB.ExecuteNonQuery(cmmRec.BuildDbCommand(), trans)


            ' The pattern text picks which detail table receives a row; any value other than the
            ' four names below saves only the main row. For DoSelect to find the detail row later,
            ' its RequestMainGUID column must equal the main row's GUID column.
            Dim rectype As String = dsRecurrence.Tables(recurrenceTableSchema.TableName).Rows(0).Item(recurrenceTableSchema.Fn(Schema.SwitchSyncRecurrenceMain.Fields.RecurrencePattern))
            If rectype = "Daily" Then
                Dim cmmDaily As New DAOHelper.DAOCommandBuilder(DAO)
                Dim dailyTableSchema As New Schema.SwitchSyncDaily
                ' The DataSet must carry a table named after the daily schema with at least one
                ' row. Otherwise this throws and the whole save, including the delete, is rolled
                ' back; the other three branches have the same requirement for their own tables.
                Dim drDaily As DataRow = dsRecurrence.Tables(dailyTableSchema.TableName).Rows(0)
                Dim strColsDaily As String = ""
                Dim strValsDaily As String = ""
                cmmDaily.AddRawSQLText("INSERT INTO ")
                cmmDaily.AddRawSQLText("SwitchSyncDaily")
                For Each col As DataColumn In drDaily.Table.Columns
                    strColsDaily &= "," & col.ColumnName
                    strValsDaily &= "," & SqlLiteral(drDaily.Item(col))
                Next
                cmmDaily.AddRawSQLText("(" & strColsDaily.Substring(1) & ")")
                cmmDaily.AddRawSQLText(" VALUES ")
                cmmDaily.AddRawSQLText("(" & strValsDaily.Substring(1) & ")")
                DAO.DB.ExecuteNonQuery(cmmDaily.BuildDbCommand(), trans)
            ElseIf rectype = "Weekly" Then
                Dim cmmWeekly As New DAOHelper.DAOCommandBuilder(DAO)
                Dim weeklyTableSchema As New Schema.SwitchSyncWeekly
                Dim drWeekly As DataRow = dsRecurrence.Tables(weeklyTableSchema.TableName).Rows(0)
                Dim strColsWeekly As String = ""
                Dim strValsWeekly As String = ""
                cmmWeekly.AddRawSQLText("INSERT INTO ")
                cmmWeekly.AddRawSQLText("SwitchSyncWeekly")
                For Each col As DataColumn In drWeekly.Table.Columns
                    strColsWeekly &= "," & col.ColumnName
                    strValsWeekly &= "," & SqlLiteral(drWeekly.Item(col))
                Next
                cmmWeekly.AddRawSQLText("(" & strColsWeekly.Substring(1) & ")")
                cmmWeekly.AddRawSQLText(" VALUES ")
                cmmWeekly.AddRawSQLText("(" & strValsWeekly.Substring(1) & ")")
                DAO.DB.ExecuteNonQuery(cmmWeekly.BuildDbCommand(), trans)
            ElseIf rectype = "Monthly" Then
                Dim cmmMonthly As New DAOHelper.DAOCommandBuilder(DAO)
                Dim monthlyTableSchema As New Schema.SwitchSyncMonthly
                Dim drMonthly As DataRow = dsRecurrence.Tables(monthlyTableSchema.TableName).Rows(0)
                Dim strColsMonthly As String = ""
                Dim strValsMonthly As String = ""
                cmmMonthly.AddRawSQLText("INSERT INTO ")
                cmmMonthly.AddRawSQLText("SwitchSyncMonthly")
                For Each col As DataColumn In drMonthly.Table.Columns
                    strColsMonthly &= "," & col.ColumnName
                    strValsMonthly &= "," & SqlLiteral(drMonthly.Item(col))
                Next
                cmmMonthly.AddRawSQLText("(" & strColsMonthly.Substring(1) & ")")
                cmmMonthly.AddRawSQLText(" VALUES ")
                cmmMonthly.AddRawSQLText("(" & strValsMonthly.Substring(1) & ")")
                DAO.DB.ExecuteNonQuery(cmmMonthly.BuildDbCommand(), trans)
            ElseIf rectype = "Yearly" Then

                Dim cmmYearly As New DAOHelper.DAOCommandBuilder(DAO)
                Dim yearlyTableSchema As New Schema.SwitchSyncYearly
                Dim drYearly As DataRow = dsRecurrence.Tables(yearlyTableSchema.TableName).Rows(0)
                Dim strColsYearly As String = ""
                Dim strValsYearly As String = ""
                cmmYearly.AddRawSQLText("INSERT INTO ")
                cmmYearly.AddRawSQLText("SwitchSyncYearly")
                For Each col As DataColumn In drYearly.Table.Columns
                    strColsYearly &= "," & col.ColumnName
                    strValsYearly &= "," & SqlLiteral(drYearly.Item(col))
                Next
                cmmYearly.AddRawSQLText("(" & strColsYearly.Substring(1) & ")")
                cmmYearly.AddRawSQLText(" VALUES ")
                cmmYearly.AddRawSQLText("(" & strValsYearly.Substring(1) & ")")
                DAO.DB.ExecuteNonQuery(cmmYearly.BuildDbCommand(), trans)

            End If
            ' Committing only after the detail insert makes the delete and both inserts visible
            ' together.
            trans.Commit()
        Catch ex As Exception
            ' trans is still Nothing when the failure happens before BeginTransaction, for example
            ' while reading the project GUID or opening the connection, so the rollback is
            ' guarded.
            If trans IsNot Nothing Then trans.Rollback()
            p_modelState.HashTable("ErrorMsg") = "There is a problem that occurred updating switch sync recurrance schedule.  Recurrence Pattern was not saved."
        Finally
            ' Runs after both success and failure; conn is still Nothing if the failure came
            ' before CreateConnection returned.
            If conn IsNot Nothing Then conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Renders a value as an SQL literal. DBNull becomes NULL, and anything else is quoted after
    ''' embedded single quotes are doubled, so it's becomes 'it''s'. Values pass through ToString,
    ''' so numbers and dates follow the current thread culture's formatting.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As Object) As String
        If IsDBNull(value) Then Return "NULL"
        Return "'" & value.ToString.Replace("'", "''") & "'"
    End Function
    ''' <summary>
    ''' Loads one project's schedule: first the main rows by project GUID, then each detail table by
    ''' the first main row's GUID. The DataSet holds five tables named after their schemas and is
    ''' added under CoreBase.DataModelKey.Data.DataSet.
    ''' </summary>
    Protected Overrides Sub DoSelect(p_modelState As Unique.Utilities.ModelState)

        Dim DAO As New DAOHelper
        Dim conn As DbConnection = DAO.DB.CreateConnection

        Dim ds As New DataSet
        Dim recurrenceRecGuid As New Guid
        recurrenceRecGuid = CType(p_modelState.HashTable("GUID"), Guid)

        Dim cmmRecurrenceMain As New DAOHelper.DAOCommandBuilder(DAO)
        Dim recurrenceTableSchema As New Schema.SwitchSyncRecurrenceMain
        cmmRecurrenceMain.AddRawSQLText("SELECT * FROM " & recurrenceTableSchema.TableName & " WHERE ")
        cmmRecurrenceMain.AddSQLExpression(recurrenceTableSchema.Fn(Schema.SwitchSyncRecurrenceMain.Fields.SwitchSyncProjectGUID), "=", recurrenceRecGuid, DbType.Guid)
        ds.Tables.Add(DAO.FillDataTable(cmmRecurrenceMain.BuildDbCommand, recurrenceTableSchema.TableName, False, False))
        Dim recurrenceId As New Guid
        ' With no main row, Guid.Empty keeps the detail queries well-formed, so the caller still
        ' receives all five tables. If several main rows exist, only the first one's GUID is used.
        If ds.Tables(recurrenceTableSchema.TableName).Rows.Count = 0 Then
            recurrenceId = Guid.Empty
        Else
            recurrenceId = CType(ds.Tables(recurrenceTableSchema.TableName).Rows(0).Item(recurrenceTableSchema.Fn(Schema.SwitchSyncRecurrenceMain.Fields.GUID)), Guid)
        End If

        ' All four detail tables are queried whatever the pattern is, so the DataSet has a table
        ' for each pattern, whichever one the schedule uses.
        Dim cmmDaily As New DAOHelper.DAOCommandBuilder(DAO)
        Dim dailyTableSchema As New Schema.SwitchSyncDaily
        cmmDaily.AddRawSQLText("SELECT * FROM " & dailyTableSchema.TableName & " WHERE ")
        cmmDaily.AddSQLExpression(dailyTableSchema.Fn(Schema.SwitchSyncDaily.Fields.RequestMainGUID), "=", recurrenceId, DbType.Guid)
        ds.Tables.Add(DAO.FillDataTable(cmmDaily.BuildDbCommand, dailyTableSchema.TableName, False, False))

        Dim cmmWeekly As New DAOHelper.DAOCommandBuilder(DAO)
        Dim weeklyTableSchema As New Schema.SwitchSyncWeekly
        cmmWeekly.AddRawSQLText("SELECT * FROM " & weeklyTableSchema.TableName & " WHERE ")
        cmmWeekly.AddSQLExpression(weeklyTableSchema.Fn(Schema.SwitchSyncWeekly.Fields.RequestMainGUID), "=", recurrenceId, DbType.Guid)
        ds.Tables.Add(DAO.FillDataTable(cmmWeekly.BuildDbCommand, weeklyTableSchema.TableName, False, False))

        Dim cmmMonthly As New DAOHelper.DAOCommandBuilder(DAO)
        Dim monthlyTableSchema As New Schema.SwitchSyncMonthly
        cmmMonthly.AddRawSQLText("SELECT * FROM " & monthlyTableSchema.TableName & " WHERE ")
        cmmMonthly.AddSQLExpression(monthlyTableSchema.Fn(Schema.SwitchSyncMonthly.Fields.RequestMainGUID), "=", recurrenceId, DbType.Guid)
        ds.Tables.Add(DAO.FillDataTable(cmmMonthly.BuildDbCommand, monthlyTableSchema.TableName, False, False))

        Dim cmmYearly As New DAOHelper.DAOCommandBuilder(DAO)
        Dim yearlyTableSchema As New Schema.SwitchSyncYearly
        cmmYearly.AddRawSQLText("SELECT * FROM " & yearlyTableSchema.TableName & " WHERE ")
        cmmYearly.AddSQLExpression(yearlyTableSchema.Fn(Schema.SwitchSyncYearly.Fields.RequestMainGUID), "=", recurrenceId, DbType.Guid)
        ds.Tables.Add(DAO.FillDataTable(cmmYearly.BuildDbCommand, yearlyTableSchema.TableName, False, False))

        p_modelState.HashTable.Add(CoreBase.DataModelKey.Data.DataSet, ds)
    End Sub
    ''' <summary>
    ''' Loads every row of the main table and of all four detail tables without filtering, and
    ''' stores the DataSet under the literal key "DataSet", the same key DoUpdate_UpdateData reads.
    ''' </summary>
    Protected Overrides Sub DoList(p_modelState As Unique.Utilities.ModelState)
        Dim DAO As New DAOHelper
        Dim conn As DbConnection = DAO.DB.CreateConnection

        Dim ds As New DataSet

        Dim cmmMain As New DAOHelper.DAOCommandBuilder(DAO)
        Dim recurrenceMainTableSchema As New Schema.SwitchSyncRecurrenceMain
        cmmMain.AddRawSQLText("SELECT * FROM " & recurrenceMainTableSchema.TableName)
        ds.Tables.Add(DAO.FillDataTable(cmmMain.BuildDbCommand, recurrenceMainTableSchema.TableName, False, False))

        Dim cmmDaily As New DAOHelper.DAOCommandBuilder(DAO)
        Dim dailyTableSchema As New Schema.SwitchSyncDaily
        cmmDaily.AddRawSQLText("SELECT * FROM " & dailyTableSchema.TableName)
        ds.Tables.Add(DAO.FillDataTable(cmmDaily.BuildDbCommand, dailyTableSchema.TableName, False, False))

        Dim cmmWeekly As New DAOHelper.DAOCommandBuilder(DAO)
        Dim weeklyTableSchema As New Schema.SwitchSyncWeekly
        cmmWeekly.AddRawSQLText("SELECT * FROM " & weeklyTableSchema.TableName)
        ds.Tables.Add(DAO.FillDataTable(cmmWeekly.BuildDbCommand, weeklyTableSchema.TableName, False, False))

        Dim cmmMonthly As New DAOHelper.DAOCommandBuilder(DAO)
        Dim monthlyTableSchema As New Schema.SwitchSyncMonthly
        cmmMonthly.AddRawSQLText("SELECT * FROM " & monthlyTableSchema.TableName)
        ds.Tables.Add(DAO.FillDataTable(cmmMonthly.BuildDbCommand, monthlyTableSchema.TableName, False, False))

        Dim cmmYearly As New DAOHelper.DAOCommandBuilder(DAO)
        Dim yearlyTableSchema As New Schema.SwitchSyncYearly
        cmmYearly.AddRawSQLText("SELECT * FROM " & yearlyTableSchema.TableName)
        ds.Tables.Add(DAO.FillDataTable(cmmYearly.BuildDbCommand, yearlyTableSchema.TableName, False, False))

        p_modelState.HashTable.Add("DataSet", ds)
    End Sub
    ''' <summary>
    ''' Removes main rows for the project GUID given under "GUID", outside any transaction; a
    ''' failure sets the ErrorMsg entry instead of raising an exception.
    ''' </summary>
    Protected Overrides Sub DoDelete(p_ModelState As Unique.Utilities.ModelState)

        Dim DAO As New DAOHelper
        Dim conn As DbConnection = DAO.DB.CreateConnection
        Dim recurrencerecguid As New Guid
        recurrencerecguid = CType(p_ModelState.HashTable("GUID"), Guid)
        Dim recurrenceTableSchema As New Schema.SwitchSyncRecurrenceMain
        Dim cmm As New DAOHelper.DAOCommandBuilder(DAO)
        Try
            cmm.AddRawSQLText("DELETE FROM ")
            cmm.AddRawSQLText(recurrenceTableSchema.TableName)
            cmm.AddRawSQLText(" WHERE ")
            cmm.AddSQLExpression(Schema.SwitchSyncRecurrenceMain.Fields.SwitchSyncProjectGUID.ToString, "=", recurrencerecguid, DbType.Guid)
            DAO.DB.ExecuteNonQuery(cmm.BuildDbCommand())
        Catch ex As Exception
            p_ModelState.HashTable("ErrorMsg") = "Could not remove existing pattern."
        End Try

    End Sub

End Class

''' <summary>
''' Leaves all behaviour for script argument rows to the base DAO. Records are keyed and deleted by
''' their own GUID and grouped under a parent sync project through SwitchSyncProjectGUID.
''' </summary>
Public Class SwitchSyncScriptArgs
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim daoSettings As New DAOBaseHelper(New Common.Actions.SwitchSyncScriptArgs, "SwitchSyncScriptArgs")

        daoSettings.ParentGuidFieldName = Schema.SwitchSyncScriptArgs.Fields.SwitchSyncProjectGUID.ToString
        daoSettings.PrimaryKeyName = Schema.SwitchSyncScriptArgs.Fields.GUID.ToString
        daoSettings.DeleteFieldName = Schema.SwitchSyncScriptArgs.Fields.GUID.ToString
        daoSettings.Displays.InsertUpdate = "SwitchSyncScriptArgs.InsertUpdate"
        daoSettings.SourceSchema = New Schema.SwitchSyncScriptArgs()
        daoSettings.Displays.List = "SwitchSyncScriptArgs.List"

        Return daoSettings
    End Function

End Class

#Region "Switch Sync Projects Groups"

''' <summary>
''' Builds the search filter that selects one project's sync records by category, combining a base
''' AND group on the project GUID with conditions specific to that category.
''' </summary>
Class SyncProjectSearchGroups
    Private m_projectGuid As Guid
    Private m_processingState As DTO.Table.SwitchSyncProject.SyncRecordProcessingState
    Private m_notInSwitchRecords As Boolean

    Public Sub New(projectGuid As Guid, processingState As DTO.Table.SwitchSyncProject.SyncRecordProcessingState,
                   notInSwitchRecords As Boolean)
        m_projectGuid = projectGuid
        m_processingState = processingState
        m_notInSwitchRecords = notInSwitchRecords
    End Sub


    ''' <summary>
    ''' The not-in-switch flag overrides the processing state. Otherwise Complete,
    ''' Waiting_Evaluation and Error_Preventing_Completion each map to one group, and any other
    ''' state returns Nothing, so callers must handle a missing group.
    ''' </summary>
    Public Function GetSearchGroup() As Group
        Dim searchGroup As Group = Nothing

        If m_notInSwitchRecords Then
            searchGroup = GetNotInSwitchGroup()
        Else

            Select Case m_processingState
                Case DTO.Table.SwitchSyncProject.SyncRecordProcessingState.Complete
                    searchGroup = GetInSyncRecordsGroup()
                Case DTO.Table.SwitchSyncProject.SyncRecordProcessingState.Waiting_Evaluation
                    searchGroup = GetOutOfSyncRecordsGroup()
                Case DTO.Table.SwitchSyncProject.SyncRecordProcessingState.Error_Preventing_Completion
                    searchGroup = GetUnableToSyncRecordsGroup()
                Case Else
                    'If you get to here, you're in trouble. If modifying search with new target state
                    '   be sure to modify this section accordingly
            End Select
        End If


        Return searchGroup
    End Function

    ''' <summary>
    ''' Reached only for Complete, so this filters on Processing_State equal to Complete.
    ''' </summary>
    Private Function GetInSyncRecordsGroup() As Group
        Dim searchGrp As Group = GetBaseGroup()

        searchGrp.AddItemToSearch(New Item(Schema.SwitchSyncCommonFields.Processing_State.ToString(), "=", m_processingState, DbType.Int32))

        Return searchGrp
    End Function

    ''' <summary>
    ''' Out of sync means: not Complete, not blocked by an error, not in the Exception record state,
    ''' and no EXCEPTION in Status. Enum values are compared as Int32.
    ''' </summary>
    Private Function GetOutOfSyncRecordsGroup() As Group
        Dim searchGrp As Group = GetBaseGroup()

        searchGrp.AddItemToSearch(New Item(Schema.SwitchSyncCommonFields.Processing_State.ToString(), "<>",
                                           DTO.Table.SwitchSyncProject.SyncRecordProcessingState.Complete, DbType.Int32))
        searchGrp.AddItemToSearch(New Item(Schema.SwitchSyncCommonFields.Processing_State.ToString(), "<>",
                                           DTO.Table.SwitchSyncProject.SyncRecordProcessingState.Error_Preventing_Completion, DbType.Int32))
        searchGrp.AddItemToSearch(
            New Item(Schema.SwitchSyncCommonFields.Record_State.ToString(), "<>",
                     DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Exception, DbType.Int32))

        ' The OR group keeps rows whose Status is NULL. In SQL, NULL NOT LIKE '%EXCEPTION%'
        ' evaluates to unknown, so the NOT LIKE test alone would drop those rows. For example, a
        ' Waiting_Evaluation record with a null Status matches through the IS NULL branch.
        Dim rowExceptionGrp As New Group(SearchOperator.[OR])

        rowExceptionGrp.AddItemToSearch(New Item(Schema.SwitchSyncCommonFields.Status.ToString(),
                                                 " NOT LIKE ", "%EXCEPTION%", DbType.String))
        rowExceptionGrp.AddItemToSearch(New Item(Schema.SwitchSyncCommonFields.Status.ToString(),
                                                 " IS ", DBNull.Value, DbType.String))

        searchGrp.AddGroupToSearch(rowExceptionGrp)

        Return searchGrp
    End Function

    ''' <summary>
    ''' Matches records that are neither Complete nor Waiting_Evaluation, are not in the Exception
    ''' record state, and have EXCEPTION in Status. Those two processing states are excluded rather
    ''' than Error_Preventing_Completion being required, so any other state value also qualifies.
    ''' </summary>
    Private Function GetUnableToSyncRecordsGroup() As Group
        Dim searchGrp As Group = GetBaseGroup()

        searchGrp.AddItemToSearch(New Item(Schema.SwitchSyncCommonFields.Processing_State.ToString(), "<>",
                                           DTO.Table.SwitchSyncProject.SyncRecordProcessingState.Complete, DbType.Int32))
        searchGrp.AddItemToSearch(New Item(Schema.SwitchSyncCommonFields.Processing_State.ToString(), "<>",
                                           DTO.Table.SwitchSyncProject.SyncRecordProcessingState.Waiting_Evaluation, DbType.Int32))
        searchGrp.AddItemToSearch(
            New Item(Schema.SwitchSyncCommonFields.Record_State.ToString(), "<>",
                     DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Exception, DbType.Int32))

        searchGrp.AddItemToSearch(
            New Item(Schema.SwitchSyncCommonFields.Status.ToString(), " LIKE ", "%EXCEPTION%", DbType.String))

        Return searchGrp
    End Function

    ''' <summary>
    ''' Selects by record state alone, ignoring processing state and Status.
    ''' </summary>
    Private Function GetNotInSwitchGroup() As Group
        Dim searchGrp As Group = GetBaseGroup()
        searchGrp.AddItemToSearch(
            New Item(Schema.SwitchSyncCommonFields.Record_State.ToString(), "=",
                     DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_Switch, DbType.Int32))

        Return searchGrp
    End Function

    ''' <summary>
    ''' Every category group starts here, which confines each search to the project passed to the
    ''' constructor; items added later join with AND.
    ''' </summary>
    Private Function GetBaseGroup() As Group
        Dim searchGrp As New Group(SearchOperator.[AND])
        searchGrp.AddItemToSearch(New Item(Schema.SwitchSyncCommonFields.SyncProjectGUID.ToString(),
                                           "=", m_projectGuid, DbType.Guid))

        Return searchGrp
    End Function
End Class

#End Region

Public Class ConnectivityReport
    Inherits DAOBase

    ''' <summary>
    ''' Shared across all instances and replaced each time an instance is constructed, because
    ''' Settings assigns it before building the helper. The same object then supplies both the
    ''' helper's action and the list display class.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.ConnectivityReport

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.ConnectivityReport
        Dim daoSettings As New DAOBaseHelper(m_actionClass, "Connectivity Report")

        daoSettings.SourceSchema = New Schema.View.ConnectivityReportView()
        daoSettings.Displays.ListClass = m_actionClass.DisplayList

        Return daoSettings
    End Function
End Class

''' <summary>
''' Configures connectivity records against the cross-connect schema, with a parent field named
''' after the import-by-path view's ConnectionPathGUID, and sends inserts and updates down the same
''' path.
''' </summary>
Class ConnectivityMain
    Inherits DAOBase

    Public Sub New()
        MyBase.New(GetSettings())
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper
        Dim orDaoSettings As New DAOBaseHelper(New Common.Actions.ConnectivityMain(), "Connectivity Main")
        orDaoSettings.SourceSchema = New Schema.CrossConnect

        orDaoSettings.ParentGuidFieldName = Schema.View.ConnectivityImportByPath.Fields.ConnectionPathGUID.ToString
        orDaoSettings.Displays.InsertUpdate = "Connectivity.InsertUpdate"

        orDaoSettings.Displays.List = "Connectivity.List.PathsByAssignment.ByImportPath"

        Return orDaoSettings
    End Function

    ''' <summary>
    ''' Insert and update both call Connectivity.DoUpdate with identical arguments, so any
    ''' difference between adding and changing a record is left to that method and the model state;
    ''' m_UserPrivs comes from the base class.
    ''' </summary>
    Protected Overrides Sub DoInsert(p_modelState As Unique.Utilities.ModelState)
        Dim connection As New Connectivity
        connection.DoUpdate(p_modelState, m_UserPrivs, False, True)
    End Sub

    Protected Overrides Sub DoUpdate(p_modelState As Unique.Utilities.ModelState)
        Dim connection As New Connectivity
        connection.DoUpdate(p_modelState, m_UserPrivs, False, True)
    End Sub
End Class
