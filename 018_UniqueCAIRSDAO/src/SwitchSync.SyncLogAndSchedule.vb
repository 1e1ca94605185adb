' Records switch sync results, lists and prunes the sync and import logs, and loads and saves sync
' schedules for one switch. Inputs and results travel through the ModelState hashtable under fixed
' keys such as SwitchGUID, SyncType, GUID, DataSet and ReturnValue. Log writes either change the
' first row returned for the current request or add a new row, and every change is written back
' through UpdateSwitchSyncLog_EWSDTable. The Friend wrappers store the caller's privileges in
' m_UserPrivs before running the private worker, and the list and select workers pass that field
' to BuildDisplayDataByUserPrivileges. Schedule save and remove work on a row of the DataSet the
' caller sends back, addressed by its ScheduleRow index.
Imports Unique.CoreBase.Binding.ADONet
Imports Unique.CoreBase.Binding
Imports Unique.CAIRS
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.Meta
Imports Unique.Utilities.Logger

Imports System.Data.SqlClient

Partial Public Class SwitchSync
    Implements IDAOHandler

#Region " Member "
#End Region

#Region "SwitchSync Log_EWSD"
    ''' <summary>
    ''' Stores a dump result in the sync log, using OutofSyncCount both as a value and as a mode
    ''' switch. RequestId is kept in the m_RequestID field, which is also written into any new row.
    ''' If the log query returns a row, only the first row is changed; otherwise a new row is built.
    ''' </summary>
    Private Sub Do_SaveDumpInfoToSwitchSyncLog_EWSD(ByVal p_modelState As Utilities.ModelState)
        Dim schemaSwitchSyncLog_EWSD As New Schema.SwitchSyncLog_EWSD

        Dim outOfSyncCount As Integer = CInt(p_modelState.HashTable("OutofSyncCount"))
        Dim drSwitchSyncLog_EWSD As DataRow

        Dim statusCode As Integer = CInt(p_modelState.HashTable("StatusCode"))
        Dim requestDetails As String = CStr(p_modelState.HashTable("RequestDetails"))
        m_RequestID = DirectCast(p_modelState.HashTable("RequestId"), Guid)
        Dim dtSwitchSyncLog_EWSD As DataTable = GetSwitchSyncLog_EWSD()
        If dtSwitchSyncLog_EWSD.Rows.Count > 0 Then
            drSwitchSyncLog_EWSD = dtSwitchSyncLog_EWSD.Rows(0)
            ' The count picks which columns change: -2 sets only SyncStatus, -1 sets SyncStatus
            ' and SyncDetails, and any other value, for example 5, also stores 5 in
            ' RecordsOutofSync.
            If outOfSyncCount = -2 Then
                drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.SyncStatus)) = statusCode
            ElseIf outOfSyncCount = -1 Then
                drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.SyncStatus)) = statusCode
                drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.SyncDetails)) = requestDetails
            Else
                drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.SyncStatus)) = statusCode
                drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.SyncDetails)) = requestDetails
                drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.RecordsOutofSync)) = outOfSyncCount
            End If
        Else
            ' SyncType and SwitchGUID are read only on this insert path, so an update needs only
            ' the status keys. If the switch is not found, switchType keeps the Byte default of 0.
            Dim syncType As Byte = CByte(p_modelState.HashTable("SyncType"))
            Dim switchGUID As Guid = DirectCast(p_modelState.HashTable("SwitchGUID"), Guid)
            Dim dtSwitch As DataTable = GetSwitch_GUID(switchGUID)
            Dim schemaSwitch As New Schema.Switch
            Dim switchType As Byte
            If dtSwitch.Rows.Count > 0 Then
                Dim drSwitch As DataRow = dtSwitch.Rows(0)
                switchType = CByte(drSwitch(schemaSwitch.Fn(Schema.Switch.Fields.Switch_Type)))
            End If
            ' Unlike the update path, a new row stores OutofSyncCount as given, so -1 or -2 also
            ' lands in RecordsOutofSync.
            drSwitchSyncLog_EWSD = dtSwitchSyncLog_EWSD.NewRow()
            drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.GUID)) = Guid.NewGuid()
            drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.switchGUID)) = switchGUID
            drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.switchType)) = switchType
            drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.syncType)) = syncType
            drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.RequestID)) = m_RequestID
            drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.SyncStatus)) = statusCode
            drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.SyncDetails)) = requestDetails
            drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.RecordsOutofSync)) = outOfSyncCount
            dtSwitchSyncLog_EWSD.Rows.Add(drSwitchSyncLog_EWSD)
        End If
        ' The same write-back serves both paths; the DataTable tracks whether its row was modified
        ' or added.
        UpdateSwitchSyncLog_EWSDTable(dtSwitchSyncLog_EWSD)

    End Sub
    ''' <summary>
    ''' Returns RecordsOutofSync from the first row of the count query for this switch and sync
    ''' type, or 0 when the query returns no rows.
    ''' </summary>
    Private Function GetOutOfSyncCount(ByVal switchGUID As Guid, ByVal syncType As Byte) As Integer
        Dim schemaSwitchSyncLog_EWSD As New Schema.SwitchSyncLog_EWSD
        Dim dtCount As DataTable
        dtCount = GetCountSwitchSyncLog_EWSD(switchGUID, syncType)
        If dtCount.Rows.Count > 0 Then
            Dim dr As DataRow = dtCount.Rows(0)
            Dim count As Integer = CInt(dr(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.RecordsOutofSync)))
            Return count
        Else
            Return 0
        End If

    End Function
    ''' <summary>
    ''' Reports True under RequestInProcess when the current-request query returns any row, and
    ''' otherwise False, the Boolean default. HashTable.Add throws if the key is already present, so
    ''' the caller must not have set it.
    ''' </summary>
    Private Sub Do_CheckRequestStatus(ByVal p_modelState As Utilities.ModelState)

        Dim switchGUID As Guid = DirectCast(p_modelState.HashTable("SwitchGUID"), Guid)
        Dim syncType As Byte = CByte(p_modelState.HashTable("SyncType"))
        Dim requestInProcess As Boolean
        Dim dtRequest As DataTable = GetCurrentRequestFromSwitchSyncLog_EWSD_DAO(switchGUID, syncType)
        If dtRequest.Rows.Count > 0 Then
            requestInProcess = True
        End If
        p_modelState.HashTable.Add("RequestInProcess", requestInProcess)
    End Sub
    ''' <summary>
    ''' Lists the sync log of the switch whose GUID arrives under the GUID key. The switch must
    ''' exist, because Rows(0) is read without a count check. SwitchType is set through the indexer,
    ''' so an existing value is overwritten.
    ''' </summary>
    Private Sub Do_ListSwitchSyncLog_EWSD(ByVal p_modelState As Utilities.ModelState)

        'declare variables
        Dim displayHelper As New DisplayBuilderHelper

        Dim switchGUID As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)

        Dim dtSwitch As DataTable = GetSwitch_GUID(switchGUID)

        Dim drSwitch As DataRow = dtSwitch.Rows(0)
        Dim schemaSwitch As Schema.Switch = New Schema.Switch
        Dim switchType As Byte = CByte(drSwitch(schemaSwitch.Fn(Schema.Switch.Fields.Switch_Type)))
        p_modelState.HashTable("SwitchType") = switchType

        'declare and initialize the group
        Dim listControlGroup As New Utilities.Search.Group()
        ' Only rows for this switch whose syncType is greater than 99 are listed; for example 104
        ' is included and 99 is left out.
        listControlGroup.AddItemToSearch(New Utilities.Search.Item(Schema.SwitchSyncLog_EWSD.Fields.switchGUID.ToString(), "=", switchGUID, DbType.Guid))
        listControlGroup.AddItemToSearch(New Utilities.Search.Item(Schema.SwitchSyncLog_EWSD.Fields.syncType.ToString(), ">", 99, DbType.Byte))

        'sort by log date descending
        Dim sOrderBySwitchSyncLog As String = " ORDER BY " & Schema.SwitchSyncLog_EWSD.Fields.Date_Time.ToString & " DESC"

        ' The default clause sorts newest first; the clause DoList_OrderByClause returns is the
        ' one used for the query.
        Dim dbHelper As New DAOBase(Nothing)
        sOrderBySwitchSyncLog = dbHelper.DoList_OrderByClause(p_modelState, sOrderBySwitchSyncLog)

        'retrieve dataset
        Dim dsSwitchSyncLog As DataSet = displayHelper.BuildDisplayDataByUserPrivileges("SwitchSync.List.SWITCHSYNCLOGFULL", m_UserPrivs, listControlGroup, sOrderBySwitchSyncLog, , , p_modelState)

        ' Marks the Date_Time column of the first result table for display as date and time.
        Display.Properties.ColumnDataFormat(dsSwitchSyncLog.Tables(0).Columns(Schema.SwitchSyncLog_EWSD.Fields.Date_Time.ToString)) = Global.Unique.CoreBase.Binding.ADONet.Properties.DataFormat.DateAndTime
        p_modelState.HashTable("DataSet") = dsSwitchSyncLog
    End Sub
    ''' <summary>
    ''' Keeps the caller's privileges in m_UserPrivs before the delete runs.
    ''' </summary>
    Friend Sub Do_DeleteSwitchSyncLog_EWSD(ByVal modState As Utilities.ModelState, ByVal userPrivileges As Common.Privileges)
        m_UserPrivs = userPrivileges
        Do_DeleteSwitchSwitchSyncLog_EWSD(modState)
    End Sub
    ''' <summary>
    ''' Decides whether one sync log entry, found by the GUID key, may be deleted, and reports the
    ''' outcome under ReturnValue: 1 means the entry and its request were deleted, 2 means it was
    ''' kept. A null SyncStatus counts as status 2.
    ''' </summary>
    Private Sub Do_DeleteSwitchSwitchSyncLog_EWSD(ByVal p_modelState As Utilities.ModelState)
        Dim displayHelper As New DisplayBuilderHelper

        Dim switchSyncLogGUID As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)
        Dim schemaSwitchSyncLog_EWSD As New Schema.SwitchSyncLog_EWSD
        Dim dtSwitchSyncLog_EWSD As DataTable = GetSwitchSyncLog_EWSD_GUID(switchSyncLogGUID)
        Dim drSwitchSyncLog_EWSD As DataRow = dtSwitchSyncLog_EWSD.Rows(0)
        Dim switchGUID As Guid = DirectCast(drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.switchGUID)), Guid)
        Dim syncType As Byte = CByte(drSwitchSyncLog_EWSD((schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.syncType))))

        Dim schStatus As Integer
        If drSwitchSyncLog_EWSD((schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.SyncStatus))) Is System.DBNull.Value Then
            schStatus = 2
        Else
            schStatus = CInt(drSwitchSyncLog_EWSD((schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.SyncStatus))))
        End If
        Dim requestGUID As Guid = DirectCast(drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.RequestID)), Guid)
        Dim retValue As Byte

        ' Entries of sync type 104 are always deleted, whatever their status.
        If syncType = 104 Then
            retValue = 1
        Else
            ' For status 1, 5 or 7, the rows for the same switch and sync type are scanned in the
            ' order the query returns them. The first row with a non-null RecordsOutofSync decides
            ' the outcome: if that row is this entry it is kept (2), otherwise it is deleted (1).
            ' If no row has a count, retValue stays 0 and nothing is deleted.
            If schStatus = 1 Or schStatus = 5 Or schStatus = 7 Then
                dtSwitchSyncLog_EWSD = GetSwitchSyncLog_EWSDSwitchGUID_SyncType(switchGUID, syncType)
                ' The loop reuses the row variable, which is safe because requestGUID and the
                ' other fields of the target entry were read before it.
                For Each drSwitchSyncLog_EWSD In dtSwitchSyncLog_EWSD.Rows
                    If Not drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.RecordsOutofSync)) Is System.DBNull.Value Then

                        Dim currentSwitchSyncLogGUID As Guid = DirectCast(drSwitchSyncLog_EWSD(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.GUID)), Guid)
                        If switchSyncLogGUID = currentSwitchSyncLogGUID Then
                            retValue = 2
                        Else
                            retValue = 1
                        End If
                        Exit For
                    End If
                Next drSwitchSyncLog_EWSD
            Else
                retValue = 1
            End If
        End If
        ' The request row is deleted before its log entry; for any other value, including 0, both
        ' are left in place.
        If retValue = 1 Then
            DeleteSwitchRequest_GUID(requestGUID)
            DeleteSwitchSyncLog_EWSDGUID(switchSyncLogGUID)
        End If
        p_modelState.HashTable("ReturnValue") = retValue
    End Sub
    ''' <summary>
    ''' Lists the import log for the switch given under the GUID key; that switch must exist,
    ''' because Rows(0) is read without a check. SwitchType is added with HashTable.Add here, so the
    ''' key must be absent, unlike the sync log list, which overwrites it.
    ''' </summary>
    Private Sub Do_ListImportLog(ByVal p_modelState As Utilities.ModelState)

        'declare variables
        Dim displayHelper As New DisplayBuilderHelper


        Dim switchGUID As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)

        Dim dtSwitch As DataTable = GetSwitch_GUID(switchGUID)

        Dim drSwitch As DataRow = dtSwitch.Rows(0)
        Dim schemaSwitch As Schema.Switch = New Schema.Switch
        Dim switchType As Byte = CByte(drSwitch(schemaSwitch.Fn(Schema.Switch.Fields.Switch_Type)))
        p_modelState.HashTable.Add("SwitchType", switchType)

        'declare and initialize the group
        Dim listControlGroup As New Utilities.Search.Group()
        ' The import log is filtered only by switch; there is no sync type filter as there is in
        ' the sync log list.
        listControlGroup.AddItemToSearch(New Utilities.Search.Item(Schema.SwitchSyncImportLog.Fields.switchGUID.ToString(), "=", switchGUID, DbType.Guid))

        'sort by import date descending
        Dim sOrderBySwitchSyncLog As String = " ORDER BY " & Schema.SwitchSyncImportLog.Fields.Date_Time.ToString & " DESC"

        Dim dbHelper As New DAOBase(Nothing)
        sOrderBySwitchSyncLog = dbHelper.DoList_OrderByClause(p_modelState, sOrderBySwitchSyncLog)

        'retrieve dataset
        Dim dsSwitchSyncLog As DataSet = displayHelper.BuildDisplayDataByUserPrivileges("SwitchSync.List.SWITCHSYNCIMPORTLOG", m_UserPrivs, listControlGroup, sOrderBySwitchSyncLog, , , p_modelState)

        p_modelState.HashTable("DataSet") = dsSwitchSyncLog
    End Sub

    ''' <summary>
    ''' Keeps the caller's privileges in m_UserPrivs before the cleanup runs.
    ''' </summary>
    Friend Sub Do_LogDeleteDate(ByVal modState As Utilities.ModelState, ByVal userPrivileges As Common.Privileges)
        m_UserPrivs = userPrivileges
        Do_LogDeleteDate(modState)
    End Sub
    ''' <summary>
    ''' Prunes old logs using a retention period read from the system setting named under
    ''' Setting_Name, or 90 days when that setting has no row.
    ''' </summary>
    Private Sub Do_LogDeleteDate(ByVal p_modelState As Utilities.ModelState)
        Dim settingName As String = CStr(p_modelState.HashTable("Setting_Name"))
        Dim schemaSystemSettings As New Schema.SystemSettings
        Dim dtDeleteDate As DataTable = GetDeleteDate_SystemSettings(settingName)
        Dim drDeleteDate As DataRow
        Dim daysToKeep As Integer
        If dtDeleteDate.Rows.Count > 0 Then
            drDeleteDate = dtDeleteDate.Rows(0)
            daysToKeep = CInt(drDeleteDate(schemaSystemSettings.Fn(Schema.SystemSettings.Fields.Setting_Value)))
        Else
            daysToKeep = 90
        End If
        ' The cutoff is today minus the retention period; with 30 it is the date 30 days before
        ' today, at midnight.
        Dim deleteDate As Date = DateAdd(DateInterval.Day, -daysToKeep, Today)
        ' The import log call receives the cutoff; its return value is not used.
        GetDeleteDate_SwitchSyncImportLog(deleteDate)
        'default syncDate, switchGUID, and syncType
        Dim schemaSwitchSyncLog_EWSD As New Schema.SwitchSyncLog_EWSD
        Dim dtDeleteDateLog As DataTable = GetDeleteDate_SwitchSyncLog_EWSD()
        If dtDeleteDateLog.Rows.Count > 0 Then
            Dim dr As DataRow
            Dim setCodeGUID As Guid
            Dim dt_pSwitchGUID As Guid
            Dim pSyncType As Byte
            Dim syncType As Byte
            Dim pDate As Date
            Dim syncDate As Date
            ' Rows are compared with the first row of the current run of the same switch and sync
            ' type. A row that is older than that first row and older than the cutoff gets
            ' RecordsOutofSync set to -1. Example with a 90-day cutoff: in a run of rows 2 and 100
            ' days old, the 100-day row is marked and the 2-day row is not.
            For Each dr In dtDeleteDateLog.Rows
                setCodeGUID = DirectCast(dr(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.switchGUID)), Guid)
                syncType = CByte(dr(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.syncType)))
                syncDate = CDate(dr(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.Date_Time)))

                ' pDate changes only when a new run starts, so each later row is compared with the
                ' run's first row. A matching row with an equal or later date starts a new run and
                ' is not marked.
                If dt_pSwitchGUID = setCodeGUID And pSyncType = syncType And pDate > syncDate Then
                    If deleteDate > syncDate Then
                        dr(schemaSwitchSyncLog_EWSD.Fn(Schema.SwitchSyncLog_EWSD.Fields.RecordsOutofSync)) = -1
                    End If
                Else
                    dt_pSwitchGUID = setCodeGUID
                    pSyncType = syncType
                    pDate = syncDate
                End If
            Next dr
            ' The -1 marks are written to the log table before the old-log delete runs.
            UpdateSwitchSyncLog_EWSDTable(dtDeleteDateLog)
            DeleteSwitchSyncLog_EWSDTable_OldLog()
        End If

    End Sub
#End Region
#Region "Schedules Tab"
    'Daily, Weekly, Monthly Schedule UI
    Friend Sub Do_SelectSchedule(ByVal modState As Utilities.ModelState, ByVal userPrivileges As Common.Privileges)
        ' Keeps the caller's privileges in m_UserPrivs, which the worker passes to the display
        ' builder.
        m_UserPrivs = userPrivileges
        Do_SelectSchedule(modState)
    End Sub
    ''' <summary>
    ''' Loads all schedules of one switch, sorted by sync type, and returns them as DataSet for
    ''' editing. The switch must exist, because Rows(0) is read without a check.
    ''' </summary>
    Private Sub Do_SelectSchedule(ByVal p_modelState As Utilities.ModelState)
        Dim oDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As New DataSet
        Dim schemaSwitchSyncSchedule As New Schema.SwitchSyncSchedule

        Dim cnAPPData As System.Data.Common.DbConnection = oDAOHelper.DB.CreateConnection()
        Dim da As System.Data.Common.DbDataAdapter = oDAOHelper.DB.GetDataAdapter
        Dim oDAOCommandBuilder As New DAOHelper.DAOCommandBuilder(oDAOHelper)

        ' m_SwitchGUID and m_SyncType stay set on the instance after this call;
        ' GetDefaultScheduleRow reads m_SwitchGUID when it fills a new row.
        m_SwitchGUID = DirectCast(p_modelState.HashTable("SwitchGUID"), Guid)
        m_SyncType = CByte(p_modelState.HashTable("SyncType"))

        Dim dtSwitch As DataTable = GetSwitch_GUID(m_SwitchGUID)

        Dim drSwitch As DataRow = dtSwitch.Rows(0)
        Dim schemaSwitch As Schema.Switch = New Schema.Switch
        Dim switchType As Byte = CByte(drSwitch(schemaSwitch.Fn(Schema.Switch.Fields.Switch_Type)))
        ' Add throws if SwitchType is already present; the key is cleared and added again below.
        p_modelState.HashTable.Add("SwitchType", switchType)

        Dim dhSwitchSync As New DisplayBuilderHelper
        Dim groupSwitchSync As New Utilities.Search.Group()
        groupSwitchSync.AddItemToSearch(New Utilities.Search.Item(Schema.SwitchSyncSchedule.Fields.switchGUID.ToString(), "=", m_SwitchGUID, DbType.Guid))
        Dim orderByStatement As String = " ORDER BY " & _
                            Schema.SwitchSyncSchedule.Fields.syncType.ToString
        Dim dsSwitchSync As DataSet = dhSwitchSync.BuildDisplayDataByUserPrivileges("SwitchSync.SELECTSCHEDULE", m_UserPrivs, groupSwitchSync, orderByStatement, , , p_modelState)
        ds = dsSwitchSync
        'format nextRunTime column
        Display.Properties.ColumnDataFormat(dsSwitchSync.Tables(0).Columns(Schema.SwitchSyncSchedule.Fields.NextDateTime.ToString)) = Global.Unique.CoreBase.Binding.ADONet.Properties.DataFormat.DateAndTime

        Dim existingSchedule As Boolean = True
        ' Clear removes every input key, so SwitchType is added again. Callers get only
        ' SwitchType, existingSchedule, which is always True, and DataSet.
        p_modelState.HashTable.Clear()
        p_modelState.HashTable.Add("SwitchType", switchType)
        p_modelState.HashTable.Add("existingSchedule", existingSchedule)
        p_modelState.HashTable("DataSet") = ds


    End Sub
    ''' <summary>
    ''' Fills the passed row in place with default schedule values and returns that same row.
    ''' m_SwitchGUID must already be set, for example by Do_SelectSchedule. It starts with no next
    ''' run time, undefined intervals, a count of 1 and no weekdays chosen. The monthly fields come
    ''' from today: on the 15th, a Wednesday, MonthDayNumber is 15, MonthTheWeekOrder is 2 and
    ''' MonthTheWeekDayType is 4, because Sunday counts as 1.
    ''' </summary>
    Private Function GetDefaultScheduleRow(ByVal drSwitchSyncSchedule As DataRow, ByVal syncType As Byte, ByVal switchType As Byte) As DataRow
        Dim schemaSwitchSyncSchedule As New Schema.SwitchSyncSchedule
        Dim syncGUID As Guid = Guid.NewGuid
        Dim dayOfMonth As Byte = CByte(Format(Today, "dd"))
        Dim monthWeekCount As Byte = UpdateMonthSettings_WeekCount()
        Dim defaultTime As Byte = CByte(Weekday(Today, FirstDayOfWeek.Sunday))
        'construct DataRow for SwitchSync
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.GUID)) = syncGUID
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.switchGUID)) = m_SwitchGUID
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.switchType)) = switchType
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.syncType)) = syncType
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.StartDateTime)) = Now()
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.NextDateTime)) = System.DBNull.Value
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.recurrenceInterval)) = Common.Schema.DataSync.RecurrenceInterval.Undefined
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.dailyInterval)) = Common.Schema.DataSync.DailyInterval.Undefined
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.DailyWeeklyMonthlyCount)) = 1
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.Sunday)) = False
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.Monday)) = False
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.Tuesday)) = False
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.Wednesday)) = False
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.Thursday)) = False
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.Friday)) = False
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.Saturday)) = False
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.MonthInterval)) = Common.Schema.DataSync.MonthInterval.Undefined
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.MonthDayNumber)) = dayOfMonth
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.MonthTheWeekOrder)) = monthWeekCount
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.MonthTheWeekDayType)) = defaultTime
        Return drSwitchSyncSchedule
    End Function

    ''' <summary>
    ''' Returns how many whole weeks of the month have passed before today, from 0 to 4. The
    ''' comparisons are strict: the 7th gives 7/7 = 1.0 and returns 0, the 8th returns 1, the 28th
    ''' returns 3 and the 29th to 31st return 4.
    ''' </summary>
    Private Function UpdateMonthSettings_WeekCount() As Byte 'Generates MonthInterval, & WeekCount
        Dim dblWeekCount As Double = Convert.ToInt32(Format(Now, "dd")) / 7
        Dim bytMonthWeekCount As Byte

        If dblWeekCount > 4 Then
            bytMonthWeekCount = 4
        ElseIf dblWeekCount > 3 Then
            bytMonthWeekCount = 3
        ElseIf dblWeekCount > 2 Then
            bytMonthWeekCount = 2
        ElseIf dblWeekCount > 1 Then
            bytMonthWeekCount = 1
        Else
            bytMonthWeekCount = 0
        End If
        Return bytMonthWeekCount
    End Function

    ''' <summary>
    ''' Keeps the caller's privileges in m_UserPrivs before the save runs.
    ''' </summary>
    Friend Sub Do_SaveSchedule(ByVal modState As Utilities.ModelState, ByVal userPrivileges As Common.Privileges)
        m_UserPrivs = userPrivileges
        Do_SaveSchedule(modState)
    End Sub
    ''' <summary>
    ''' Saves one edited schedule. The caller sends back the DataSet and the index of the edited row
    ''' under ScheduleRow; CByte limits that index to 0 through 255. The table is looked up by the
    ''' schema table name, so the DataSet must contain a table with that name.
    ''' </summary>
    Private Sub Do_SaveSchedule(ByVal p_modelState As Utilities.ModelState)
        Dim ds As DataSet
        ds = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim nScheduleRow As Byte = CByte(p_modelState.HashTable("ScheduleRow"))
        Dim schemaSwitchSyncSchedule As New Schema.SwitchSyncSchedule
        Dim dtSwitchSyncSchedule As DataTable = ds.Tables(schemaSwitchSyncSchedule.TableName)

        Dim iSyncGUID As Guid = DirectCast(ds.Tables(schemaSwitchSyncSchedule.TableName).Rows(nScheduleRow)(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.GUID)), Guid)
        Dim drSwitchSyncSchedule As DataRow = dtSwitchSyncSchedule.Rows(nScheduleRow)

        ' The next run time is computed from the edited row before it is saved, so the stored
        ' NextDateTime matches the new settings.
        Dim datStartTime As Date = CalculateNextRunTime(drSwitchSyncSchedule, True)
        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.NextDateTime)) = datStartTime

        SaveScheduleChanges(dtSwitchSyncSchedule, iSyncGUID)

    End Sub

    ''' <summary>
    ''' Keeps the caller's privileges in m_UserPrivs before the removal runs.
    ''' </summary>
    Friend Sub Do_RemoveSchedule(ByVal modState As Utilities.ModelState, ByVal userPrivileges As Common.Privileges)
        m_UserPrivs = userPrivileges
        Do_RemoveSchedule(modState)
    End Sub
    ''' <summary>
    ''' The schedule row is not deleted; its NextDateTime is cleared to null and the row is saved
    ''' through the same path as an edit.
    ''' </summary>
    Private Sub Do_RemoveSchedule(ByVal p_modelState As Utilities.ModelState)
        Dim ds As DataSet
        ds = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim nScheduleRow As Byte = CByte(p_modelState.HashTable("ScheduleRow"))
        Dim schemaSwitchSyncSchedule As New Schema.SwitchSyncSchedule
        Dim dtSwitchSyncSchedule As DataTable = ds.Tables(schemaSwitchSyncSchedule.TableName)

        Dim iSyncGUID As Guid = DirectCast(dtSwitchSyncSchedule.Rows(nScheduleRow)(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.GUID)), Guid)
        Dim drSwitchSyncSchedule As DataRow = dtSwitchSyncSchedule.Rows(nScheduleRow)

        drSwitchSyncSchedule(schemaSwitchSyncSchedule.Fn(Schema.SwitchSyncSchedule.Fields.NextDateTime)) = System.DBNull.Value

        SaveScheduleChanges(dtSwitchSyncSchedule, iSyncGUID)

    End Sub
#End Region

#Region "sql"
    ''' <summary>
    ''' Each query helper in this region creates its own DAOHelper, gets the command from the
    ''' matching builder function, runs it and returns only the first table of the result.
    ''' </summary>
    Private Function GetAssignment_Blank() As DataTable
        Dim oDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As DataSet = New DataSet
        Dim cmd As System.Data.Common.DbCommand
        ' Execute "Assignment_Blank"  in appData database, 
        ' in table(s) Assignment
        '
        cmd = GetAssignment_BlankCommand(oDAOHelper)
        ' ds starts as an empty DataSet, but the execution result replaces it, so Tables(0) comes
        ' from the query.
        ds = oDAOHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' The set GUID is passed only to the command builder, which does the filtering.
    ''' </summary>
    Private Function GetAssignment_SetGUID(ByVal setGUID As Guid) As DataTable
        Dim oDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As DataSet = New DataSet
        Dim cmd As System.Data.Common.DbCommand
        ' Execute "Assignment_SetGUID"  in appData database, 
        ' in table(s) Assignment
        '
        cmd = GetAssignment_SetGUIDCommand(oDAOHelper, setGUID)
        ds = oDAOHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    Private Function GetBilledAssignment_Blank() As DataTable
        Dim oDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As DataSet = New DataSet
        Dim cmd As System.Data.Common.DbCommand
        ' Execute "BilledAssignment_Blank"  in appData database, 
        ' in table(s) BilledAssignment
        '
        cmd = GetBilledAssignment_BlankCommand(oDAOHelper)
        ds = oDAOHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Both the parent GUID and the assignment name are passed to the command builder as the
    ''' filter.
    ''' </summary>
    Private Function GetBilledAssignment_ParentGUID_AssignmentName(ByVal parentGUID As Guid, ByVal assignmentName As String) As DataTable
        Dim oDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As DataSet = New DataSet
        Dim cmd As System.Data.Common.DbCommand
        ' Execute "BilledAssignment_ParentGUID_AssignmentName"  in appData database, 
        ' in table(s) BilledAssignment
        '
        cmd = GetBilledAssignment_ParentGUID_AssignmentNameCommand(oDAOHelper, parentGUID, assignmentName)
        ds = oDAOHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    Private Function GetBilledAssignmentSetButtonAssoc_SetGUID(ByVal setGUID As Guid) As DataTable
        Dim oDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As DataSet = New DataSet
        Dim cmd As System.Data.Common.DbCommand
        ' Execute "BilledAssignmentSetButtonAssoc_SetGUID"  in appData database, 
        ' in table(s) BilledAssignmentSetButtonAssoc
        '
        cmd = GetBilledAssignmentSetButtonAssoc_SetGUIDCommand(oDAOHelper, setGUID)
        ds = oDAOHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Like the other Blank helpers, it takes no filter arguments and returns whatever table the
    ''' Blank command yields.
    ''' </summary>
    Private Function GetBilledAssignmentSetMainAssoc_Blank() As DataTable
        Dim oDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As DataSet = New DataSet
        Dim cmd As System.Data.Common.DbCommand
        ' Execute "BilledAssignmentSetMainAssoc_Blank"  in appData database, 
        ' in table(s) BilledAssignmentSetMainAssoc
        '
        cmd = GetBilledAssignmentSetMainAssoc_BlankCommand(oDAOHelper)
        ds = oDAOHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    Private Function GetBilledAssignmentSetMainAssoc_SetMainGUID(ByVal setMainGUID As Guid) As DataTable
        Dim oDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As DataSet = New DataSet
        Dim cmd As System.Data.Common.DbCommand
        ' Execute "BilledAssignmentSetMainAssoc_SetMainGUID"  in appData database, 
        ' in table(s) BilledAssignmentSetMainAssoc
        '
        cmd = GetBilledAssignmentSetMainAssoc_SetMainGUIDCommand(oDAOHelper, setMainGUID)
        ds = oDAOHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Follows the same pattern; the caller receives only the first result table.
    ''' </summary>
    Private Function GetCallPickUpGroup_Blank() As DataTable
        Dim oDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As DataSet = New DataSet
        Dim cmd As System.Data.Common.DbCommand
        ' Execute "CallPickUpGroup_Blank"  in appData database, 
        ' in table(s) CallPickUpGroup
        '
        cmd = GetCallPickUpGroup_BlankCommand(oDAOHelper)
        ds = oDAOHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function

#End Region

End Class
