' Loads and saves switch sync data for the set-device, port, key-feature and hunt-group sync
' screens, passing inputs and results through a ModelState hashtable under string keys such as
' "SwitchGUID", "ErrorMsg" and "DataSet". Each Friend overload stores the caller's privileges in
' m_UserPrivs and then calls the private worker of the same name; the display-building calls below
' pass those privileges on. Several methods also share the fields m_SwitchGUID, m_SyncType and
' m_RequestID, which must be set before the parameterless queries and saves that run after them.
' The longest path resolves a set device's dial plan, builds switch-side and CAIRS display data,
' keeps at most one matching CAIRS record, and limits the site drop-down.
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports Infragistics
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.xRef
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema.DSPXRef
Imports Unique.CAIRS.Common.Schema.HistoryLogs
Imports Unique.Utilities.ConvHelper
Imports System.Collections.Generic
Imports DD = Unique.CAIRS.Core.Business.DataDictionary
Imports Ionic.Zip
Imports ACL = Unique.CAIRS.Core.Business.AccessControl


Partial Public Class SwitchSync
    Implements IDAOHandler


    ''' <summary>
    ''' Loads every schedule row through CheckSyncRunTimesCommand and, for a non-empty SwitchGUID,
    ''' recomputes NextDateTime on each row whose SwitchGUID and SyncType both match, saving each
    ''' one through SaveScheduleChanges with that row's GUID. With Guid.Empty the rows come back
    ''' unchanged. Example: SwitchGUID A with SyncType 101 updates only rows holding A and 101, and
    ''' leaves A with 102 as it is.
    ''' </summary>
    Private Function CheckSyncRunTimes(ByVal SwitchGUID As Guid, ByVal SyncType As Byte) As DataTable
        ' The helper is built with no arguments and is used here only for its DB object, which
        ' runs the command.
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dSet As New DataSet
        Dim dtb As DataTable
        Dim ssync As New Unique.CAIRS.Common.Schema.SwitchSyncSchedule
        Dim cmd As System.Data.Common.DbCommand = Me.CheckSyncRunTimesCommand(helper)
        dSet = helper.DB.ExecuteDataSet(cmd)
        ' Only the first result table is read; it must contain the GUID, SwitchGUID, SyncType and
        ' NextDateTime columns.
        dtb = dSet.Tables(0)

        If Not SwitchGUID = System.Guid.Empty Then
            If dtb.Rows.Count > 0 Then
                For Each r As System.Data.DataRow In dtb.Rows
                    Dim idValue As System.Guid = r(ssync.Fn(SwitchSyncSchedule.Fields.GUID, False))
                    Dim switchIdValue As System.Guid = r(ssync.Fn(SwitchSyncSchedule.Fields.SwitchGUID, False))
                    Dim syncTypeValue As Byte = r(ssync.Fn(SwitchSyncSchedule.Fields.SyncType, False))
                    If switchIdValue = SwitchGUID And syncTypeValue = SyncType Then
                        'found row find nextruntime and save.
                        Dim nextrun As DateTime = Me.CalculateNextRunTime(r, False)
                        ' The new time is written into the row before the save, so
                        ' SaveScheduleChanges sees the recalculated value.
                        r(ssync.Fn(SwitchSyncSchedule.Fields.NextDateTime, False)) = nextrun
                        Me.SaveScheduleChanges(dtb, idValue)
                    End If
                Next
            End If
        End If

        Return dtb
    End Function

    ''' <summary>
    ''' The privileges are stored before delegating, so anything that later reads m_UserPrivs uses
    ''' this caller's rights.
    ''' </summary>
    Friend Sub Do_GetSwitchType(modState As Unique.Utilities.ModelState, userPrivileges As Unique.CAIRS.Common.Privileges)
        m_UserPrivs = userPrivileges
        Do_GetSwitchType(modState)
    End Sub

    ''' <summary>
    ''' Reads the switch's Switch_Type byte and adds it under "SwitchType". An unknown switch raises
    ''' UniqueException before anything is added.
    ''' </summary>
    Private Sub Do_GetSwitchType(ByVal p_modelState As Utilities.ModelState)

        Dim switchGUID As Guid = p_modelState.HashTable("SwitchGUID")

        Dim switchtable As New Unique.CAIRS.Common.Schema.Switch
        Dim dtSwitch As DataTable = GetSwitch_GUID(switchGUID)
        Dim drSwitch As DataRow
        Dim switchType As Byte
        If dtSwitch.Rows.Count > 0 Then
            drSwitch = dtSwitch.Rows(0)
            switchType = drSwitch(switchtable.Fn(CAIRS.Common.Schema.Switch.Fields.Switch_Type, False))
        Else
            Throw New Unique.Utilities.UniqueException("Switch not found, cannot process data sync.")
        End If

        ' Add, unlike indexer assignment, fails if "SwitchType" is already in the hashtable.
        p_modelState.HashTable.Add("SwitchType", switchType)
    End Sub


    Friend Sub Do_SaveRequestIDToSwitchSyncLog_EWSD(modState As Unique.Utilities.ModelState, userPrivileges As Unique.CAIRS.Common.Privileges)
        m_UserPrivs = userPrivileges
        Do_SaveRequestIDToSwitchSyncLog_EWSD(modState)
    End Sub

    Private Sub Do_SaveRequestIDToSwitchSyncLog_EWSD(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim schema As New Unique.CAIRS.Common.Schema.SwitchSyncLog_EWSD
        ' m_SwitchGUID, m_SyncType and m_RequestID must be set before
        ' GetSwitchSyncLog_EWSD_SwitchGUID_SyncType runs, because that call takes no arguments.
        m_SwitchGUID = p_modelState.HashTable("SwitchGUID")
        Dim dtSwitch As DataTable = GetSwitch_GUID(m_SwitchGUID)
        Dim switchtable As New Unique.CAIRS.Common.Schema.Switch
        ' Rows(0) assumes the switch exists; an unknown GUID fails here with an index error rather
        ' than a UniqueException.
        Dim drSwitch As DataRow = dtSwitch.Rows(0)
        Dim switchType As Byte = CByte(drSwitch(switchtable.Fn(CAIRS.Common.Schema.Switch.Fields.Switch_Type, False)))

        m_SyncType = CByte(p_modelState.HashTable("SyncType"))
        m_RequestID = CType(p_modelState.HashTable("RequestId"), Guid)

        Dim dt As DataTable = GetSwitchSyncLog_EWSD_SwitchGUID_SyncType()

        ' A fresh GUID is used for each call, so every call appends a new log row rather than
        ' updating an earlier one.
        Dim id As Guid = System.Guid.NewGuid
        Dim r As DataRow = dt.NewRow()
        r(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.GUID, False)) = id
        r(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SwitchGUID, False)) = m_SwitchGUID
        r(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SwitchType, False)) = switchType
        r(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SyncType, False)) = m_SyncType
        r(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.RequestID, False)) = m_RequestID
        ' Only switch type 1 together with sync type 102 presets Sync_Parameters to "X"; every
        ' other pairing leaves the column unset.
        If switchType = 1 And m_SyncType = 102 Then
            r(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.Sync_Parameters, False)) = "X"
        End If
        ' Adding the row to the table that was fetched leaves it in the Added state, so
        ' UpdateSwitchSyncLog_EWSDTable writes it as a new record.
        dt.Rows.Add(r)

        UpdateSwitchSyncLog_EWSDTable(dt)
    End Sub

    ''' <summary>
    ''' Overwrites Sync_Parameters of the log row found by "RequestId" with "SearchText". Only the
    ''' first row is changed, and it must already exist, so Do_SaveRequestIDToSwitchSyncLog_EWSD has
    ''' to run first with the same request ID.
    ''' </summary>
    Private Sub Do_SaveOptionalParametersToSyncLog_EWSD(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim schema As New Unique.CAIRS.Common.Schema.SwitchSyncLog_EWSD
        Dim requestID As Guid = p_modelState.HashTable("RequestId")
        Dim searchText As String = CStr(p_modelState.HashTable("SearchText"))

        Dim dt As DataTable = GetSwitchSyncLog_EWSD_RequestGUID(requestID)
        Dim r As DataRow = dt.Rows(0)
        r(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.Sync_Parameters, False)) = searchText
        UpdateSwitchSyncLog_EWSDTable(dt)
    End Sub

    ''' <summary>
    ''' Sets "IsAssigned" to whether any number plan listing matches the switch: a single directory
    ''' number when "endnumber" is empty, otherwise the range from "beginNumber" to "endnumber".
    ''' Example: begin 1000 with end 1099 takes the range query, while begin 1000 with no end takes
    ''' the single-number query.
    ''' </summary>
    Private Sub Do_VerifyNumberPlan(ByVal p_modelState As Utilities.ModelState)
        Dim numberPlanSchema As New Common.Schema.NumberPlanListing
        Dim switchid As Guid = p_modelState.HashTable("SwitchGUID")
        Dim beginNumber As String = CStr(p_modelState.HashTable("beginNumber"))
        Dim endNumber As String = CStr(p_modelState.HashTable("endnumber"))
        Dim dt As New DataTable

        ' A missing "endnumber" key yields Nothing, and VB's = treats Nothing as equal to "", so
        ' that case also takes the single-number path.
        If endNumber = "" Then
            dt = Me.GetNumberPlanListing_SwitchGUID_DirectoryNumber(switchid, beginNumber)
        Else
            dt = Me.GetNumberPlanListing_SwitchGUID_DirectoryNumberBeg_DirectoryNumberEnd(switchid, beginNumber, endNumber)
        End If

        ' Indexer assignment replaces any earlier "IsAssigned" value instead of failing on a
        ' duplicate key.
        If dt.Rows.Count = 0 Then
            p_modelState.HashTable("IsAssigned") = False
        Else
            p_modelState.HashTable("IsAssigned") = True
        End If

    End Sub

    Friend Sub Do_CheckReportTime(ByVal modState As Utilities.ModelState, userPrivileges As Common.Privileges)
        m_UserPrivs = userPrivileges
        Do_CheckReportTime(modState)
    End Sub

    ''' <summary>
    ''' Looks up a report by switch and "Report_Name". A hit adds "Date" from the first row's
    ''' Report_Date together with an empty "ErrorMsg"; a miss adds only the error text, so "Date"
    ''' exists only when "ErrorMsg" is empty. Both use Add, so the keys must not already be present.
    ''' </summary>
    Private Sub Do_CheckReportTime(ByVal p_modelState As Utilities.ModelState)
        Dim switchid As Guid = p_modelState.HashTable("SwitchGUID")
        Dim reportname As String = CStr(p_modelState.HashTable("Report_Name"))

        Dim switchreport As New Unique.CAIRS.Common.Schema.SwitchReports
        Dim dt As DataTable = Me.GetSwitchReport_SwitchGUID_ReportName(switchid, reportname)

        If dt.Rows.Count > 0 Then
            Dim dr As DataRow = dt.Rows(0)
            Dim resultdate As DateTime = CDate(dr(switchreport.Fn(Common.Schema.SwitchReports.Fields.Report_Date, False)))
            p_modelState.HashTable.Add("Date", resultdate)
            p_modelState.HashTable.Add("ErrorMsg", "")
        Else
            p_modelState.HashTable.Add("ErrorMsg", "Switch Report not found.")
        End If
    End Sub

    ''' <summary>
    ''' m_SwitchGUID is set first because AddMissingSyncType saves the schedule table against that
    ''' field.
    ''' </summary>
    Private Sub Do_CreateMissingSyncScheduleTypes(ByVal p_modelState As Utilities.ModelState)
        m_SwitchGUID = p_modelState.HashTable("SwitchGUID")
        Dim dtSwitchSyncSchedule As DataTable = Me.GetMissingSyncScheduleTypes
        Dim dtSwitch As DataTable = GetSwitch_GUID(m_SwitchGUID)
        Dim switchtable As New Unique.CAIRS.Common.Schema.Switch
        ' Rows(0) assumes the switch exists.
        Dim drSwitch As DataRow = dtSwitch.Rows(0)
        Dim switch_Switch_Type As Byte = CByte(drSwitch(switchtable.Fn(CAIRS.Common.Schema.Switch.Fields.Switch_Type, False)))

        CheckForMissingSyncScheduleTypes(dtSwitchSyncSchedule, switch_Switch_Type)

    End Sub

    ''' <summary>
    ''' For switch type 1 only, checks each sync type from 100 to 104 against the SyncType column
    ''' and adds a default schedule row for each one that is absent. Other switch types change
    ''' nothing. Example: a table holding 100, 101 and 103 gets new rows for 102 and 104, and each
    ''' is saved as it is added.
    ''' </summary>
    Private Sub CheckForMissingSyncScheduleTypes(ByVal dtSwitchSyncSchedule As DataTable, ByVal switch_Switch_Type As Byte)
        Dim x As Byte
        Dim switchSyncSchema As New Unique.CAIRS.Common.Schema.SwitchSyncSchedule
        Dim syncExists As Boolean
        If switch_Switch_Type = 1 Then
            'EWSD
            For x = 100 To 104
                If dtSwitchSyncSchedule.Rows.Count > 0 Then
                    ' The scan stops at the first row whose SyncType equals x, so syncExists is
                    ' left True for that type.
                    For Each r As System.Data.DataRow In dtSwitchSyncSchedule.Rows
                        Dim syncTypeValue As Byte = r(switchSyncSchema.Fn(SwitchSyncSchedule.Fields.SyncType, False))
                        If syncTypeValue = x Then
                            syncExists = True
                            Exit For
                        Else
                            syncExists = False
                        End If
                    Next
                End If
                If syncExists = False Then
                    ' The new row joins the same table, so later values of x also scan it.
                    Me.AddMissingSyncType(dtSwitchSyncSchedule, x, switch_Switch_Type)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills a new row through GetDefaultScheduleRow, appends it and saves the whole table for
    ''' m_SwitchGUID, which the caller must already have set.
    ''' </summary>
    Private Sub AddMissingSyncType(ByVal dtSwitchSyncSchedule As DataTable, ByVal syncType As Byte, ByVal switchType As Byte)
        Dim newID As Guid = System.Guid.NewGuid

        Dim newrow As DataRow = dtSwitchSyncSchedule.NewRow()
        newrow = Me.GetDefaultScheduleRow(newrow, syncType, switchType)
        dtSwitchSyncSchedule.Rows.Add(newrow)
        Me.SaveMissingSyncType(dtSwitchSyncSchedule, m_SwitchGUID)
    End Sub

    ''' <summary>
    ''' Chooses a loader by comparing "SyncTableName" with each sync schema's TableName; any other
    ''' name throws a UniqueException. The loaded DataSet is the only result returned to the caller.
    ''' </summary>
    Private Sub Do_DisplayCairsandSwitchSync(ByVal p_modelState As Utilities.ModelState)
        Dim setdevice As New SwitchSync_EWSD_SetDevice
        Dim port As New SwitchSync_EWSD_Port
        Dim keyfeature As New SwitchSync_EWSD_KeyFeature
        Dim huntgroup As New SwitchSync_EWSD_HuntGroup
        Dim port_CS2100 As New SwitchSync_CS2100_Port
        Dim dsCairsSwitch As New DataSet
        Dim tableName As String = CStr(p_modelState.HashTable("SyncTableName"))
        Dim SyncTableItemGUID As Guid = p_modelState.HashTable("GUID")
        Dim switchGUID As Guid = p_modelState.HashTable("SwitchGUID")

        If tableName = setdevice.TableName Then
            ' The set-device loader fills dsCairsSwitch ByRef. It is called with multipleRecords
            ' False, so its failures throw instead of returning False.
            GetSwitch_EWSD_SetDeviceRecords(p_modelState, SyncTableItemGUID, switchGUID, dsCairsSwitch, False)
        ElseIf tableName = port.TableName Then
            dsCairsSwitch = GetSwitch_EWSD_PortRecords(SyncTableItemGUID, switchGUID)
        ElseIf tableName = keyfeature.TableName Then
            dsCairsSwitch = GetSwitchKeyFeatureRecords(SyncTableItemGUID, switchGUID)
        ElseIf tableName = huntgroup.TableName Then
            dsCairsSwitch = GetSwitchHuntGroupRecords(SyncTableItemGUID, switchGUID)
        ElseIf tableName = port_CS2100.TableName Then
            dsCairsSwitch = GetSwitch_CS2100_PortRecords(SyncTableItemGUID, switchGUID)
        Else
            Throw New Utilities.UniqueException(tableName & "; Sync type not enabled yet.")
        End If
        ' Clearing drops the inputs and any keys the loaders added, such as "DialPlanGUID",
        ' leaving only "DataSet".
        p_modelState.HashTable.Clear()
        p_modelState.HashTable("DataSet") = dsCairsSwitch

    End Sub

    ''' <summary>
    ''' For one set-device sync row, resolves the dial plan of its directory number, builds the
    ''' switch-side display data, looks up a matching CAIRS set device, keeps it only when its side
    ''' count and site check out, and builds the site drop-down. When multipleRecords is True,
    ''' several failures set "ErrorMsg" and return False instead of throwing. A missing port throws
    ''' in both modes. True means the dataset passed ByRef is complete.
    ''' </summary>
    Private Function GetSwitch_EWSD_SetDeviceRecords(ByVal p_modelState As Utilities.ModelState, ByVal SyncTableItemGUID As Guid, ByVal switchGUID As Guid, ByRef dsSwitchAndCAIRSData As DataSet, Optional ByVal multipleRecords As Boolean = False) As Boolean
        Dim dtSetDevice As New DataTable
        Dim setDeviceSchema As New SwitchSync_EWSD_SetDevice
        Dim displayBuilder As New DisplayBuilderHelper
        m_SwitchGUID = switchGUID
        Dim dsSetDevice As DataTable = Me.GetSwitchSyncSetDevice_GUID(SyncTableItemGUID)
        ' Rows(0) assumes the sync row for SyncTableItemGUID exists.
        Dim drSetDevice As DataRow = dsSetDevice.Rows(0)

        Dim dn As String = CStr(drSetDevice(setDeviceSchema.Fn(SwitchSync_EWSD_SetDevice.Fields.Directory_Number, False)))
        ' 0 is passed as the fallback card type; the value is used later as the second card-type
        ' guess.
        Dim cardtype As Byte = Utilities.ConvHelper.TryByte(drSetDevice(setDeviceSchema.Fn(SwitchSync_EWSD_SetDevice.Fields.Card_Type, False)), CByte(0))
        Dim devicenumber As Byte
        ' A NULL Seq_Nbr becomes 0. Only the value 1 matters further down, where it discards any
        ' CAIRS match.
        If drSetDevice(setDeviceSchema.Fn(SwitchSync_EWSD_SetDevice.Fields.Seq_Nbr, False)) Is System.DBNull.Value Then
            devicenumber = CByte(0)
        Else
            devicenumber = CByte(drSetDevice(setDeviceSchema.Fn(SwitchSync_EWSD_SetDevice.Fields.Seq_Nbr, False)))
        End If

        Dim numberPlanSchema As New Common.Schema.NumberPlanListing
        ' The number plan is searched first by switch and directory number and then through the
        ' second by-switch query. If both come back empty, the method stops with an error.
        Dim dtNumberPlan As DataTable = GetNumberPlanListing_SwitchGUID_DirectoryNumber(m_SwitchGUID, dn)
        Dim drNumperPlan As DataRow
        Dim numberPlan As Guid
        If dtNumberPlan.Rows.Count > 0 Then
            'DirectoryNumber found
            drNumperPlan = dtNumberPlan.Rows(0)
            numberPlan = drNumperPlan(numberPlanSchema.Fn(Common.Schema.NumberPlanListing.Fields.NumberPlanGUID, False))
        Else
            dtNumberPlan = GetNumberPlanListingBySwitch_SwitchGUID_DirNumber(m_SwitchGUID, dn)
            If dtNumberPlan.Rows.Count > 0 Then
                drNumperPlan = dtNumberPlan.Rows(0)
                numberPlan = drNumperPlan(numberPlanSchema.Fn(Common.Schema.NumberPlanListing.Fields.NumberPlanGUID, False))
            Else
                If multipleRecords Then
                    p_modelState.HashTable("ErrorMsg") = "Cannot add directory does not exist for this switch."
                    Return False
                Else
                    Throw New Utilities.UniqueException("Cannot add directory: " & Trim(dn) & ", does not exist for this switch.")
                End If
            End If
        End If

        ' The dial plan GUID is published to the model state before the display data is built.
        p_modelState.HashTable("DialPlanGUID") = numberPlan
        Dim searchGroup As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])
        ' The filter selects only the sync row being displayed, by its GUID.
        searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(SwitchSync_EWSD_SetDevice.Fields.GUID.ToString, "=", SyncTableItemGUID, DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))


        ' The display result replaces the caller's dataset reference; the later CAIRS lookups add
        ' to this same dataset.
        dsSwitchAndCAIRSData = displayBuilder.BuildDisplayDataByUserPrivileges("SwitchSync.List.SETDEVICESYNC", m_UserPrivs, searchGroup, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

        If dsSwitchAndCAIRSData.Tables(setDeviceSchema.TableName).Rows.Count > 0 Then
            Dim portName As String = CStr(dsSwitchAndCAIRSData.Tables(setDeviceSchema.TableName).Rows(0)(setDeviceSchema.Fn(SwitchSync_EWSD_SetDevice.Fields.Port_Name, False)))
            ' Number_Of_Side, held as number_Start, decides whether the CAIRS lookup below uses
            ' button 1 without the directory number or uses the directory number and button
            ' number_Start.
            Dim number_Start As Byte = CByte(dsSwitchAndCAIRSData.Tables(setDeviceSchema.TableName).Rows(0)(setDeviceSchema.Fn(SwitchSync_EWSD_SetDevice.Fields.Number_Of_Side, False)))
            Dim typeGUID As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(dsSwitchAndCAIRSData.Tables(setDeviceSchema.TableName).Rows(0)(setDeviceSchema.Fn(SwitchSync_EWSD_SetDevice.Fields.SetTypeGUID, False)))
            Dim switch_Switch_Type As Unique.DTO.Table.Switch.SwitchType

            'get switch type
            Dim dtswitch1 As DataTable = GetSwitch_GUID(m_SwitchGUID)
            Dim switchschema1 As New Unique.CAIRS.Common.Schema.Switch
            If dtswitch1.Rows.Count > 0 Then
                Dim _dr As DataRow = dtswitch1.Rows(0)
                switch_Switch_Type = CType(_dr(switchschema1.Fn(CAIRS.Common.Schema.Switch.Fields.Switch_Type, False)), Unique.DTO.Table.Switch.SwitchType)
            End If

            'Get Port_GUID
            Dim portCardType As Common.Schema.PortDetail.CardType
            Dim isExist As Boolean
            Dim portGuid As Guid
            ' With an empty port name the port lookup is skipped, and portCardType and portGuid
            ' keep their default values.
            If Not portName = "" Then
                isExist = Me.GetCardType(m_SwitchGUID, portName, portCardType, portGuid)
                If Not isExist Then
                    Throw New Utilities.UniqueException("Port does not exist in the database. Port must be imported first in Port Sync.")
                End If
            End If

            Dim Port_Shelf As String = CStr(dsSwitchAndCAIRSData.Tables(setDeviceSchema.TableName).Rows(0)(setDeviceSchema.Fn(SwitchSync_EWSD_SetDevice.Fields.Port_Shelf, False)))
            Dim setTypeSchema As New SetType
            Dim maintenance As New Maintenance
            ' Builds the site tree into the model state before BuildSiteDropdownFromLoadedSiteTree
            ' below, using the same privileges.
            maintenance.DoSiteTree(p_modelState, m_UserPrivs, Nothing)

            Dim search2 As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])
            search2.AddItemToSearch(New Unique.Utilities.Search.Item(SwitchSyncNSetDeviceList.Fields.SetGUID.ToString, "=", System.Guid.Empty, DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
            'get Information CAIRSSETDEVICEINFO
            displayBuilder.BuildDisplayDataByUserPrivileges("SwitchSync.List.CAIRSSETDEVICEINFO", m_UserPrivs, search2, Nothing, Nothing, dsSwitchAndCAIRSData, Nothing, Nothing, Nothing)

            Dim SwitchSyncSchema As New SwitchSyncNSetDeviceList
            Dim dtSetDeviceCairs As New DataTable
            Dim dtSetDeviceList As New DataTable

            ' Example: number_Start 2 with port "P" and no SetTypeGUID first queries button 1 with
            ' the port's card type, then retries with the row's card type if nothing is found.
            ' With a SetTypeGUID, the lookup goes by that GUID and button 1 instead.
            If number_Start > 1 Then
                'Get Sequence number
                If portName = "" Then
                    ' An empty port name is still passed to the query, together with the row's own
                    ' card type.
                    dtSetDeviceCairs = GetSetDeviceList_SwitchGUID_PortName_ButtonNumber_CardType(m_SwitchGUID, portName, 1, cardtype)
                Else
                    If typeGUID = System.Guid.Empty Then
                        dtSetDeviceCairs = GetSetDeviceList_SwitchGUID_PortName_ButtonNumber_CardType(m_SwitchGUID, portName, 1, CInt(portCardType))
                        If dtSetDeviceCairs.Rows.Count = 0 Then
                            dtSetDeviceCairs = GetSetDeviceList_SwitchGUID_PortName_ButtonNumber_CardType(m_SwitchGUID, portName, 1, cardtype)
                        End If
                    Else
                        dtSetDeviceCairs = GetSetDeviceList_SetGUID_ButtonNumber(typeGUID, 1)
                    End If
                End If
            Else
                If portName = "" Then
                    dtSetDeviceCairs = GetSetDeviceList_SwitchGUID_PortName_DirectoryNumber_ButtonNumber_CardType(m_SwitchGUID, portName, dn, number_Start, cardtype)
                Else
                    'get sync records
                    dtSetDeviceCairs = GetSetDeviceList_SwitchGUID_PortName_DirectoryNumber_ButtonNumber_CardType(m_SwitchGUID, portName, dn, number_Start, CInt(portCardType))
                    If dtSetDeviceCairs.Rows.Count = 0 Then
                        dtSetDeviceCairs = GetSetDeviceList_SwitchGUID_PortName_DirectoryNumber_ButtonNumber_CardType(m_SwitchGUID, portName, dn, number_Start, cardtype)
                    End If

                End If
            End If

            ' Candidate rows pass through Do_PerformSetDeviceSync_CleanDataForUI before any match
            ' is chosen.
            dtSetDeviceList = Me.Do_PerformSetDeviceSync_CleanDataForUI(p_modelState, dtSetDeviceCairs, number_Start)
            ' The fallbacks only apply to single-sided numbers: first by port GUID, then by the
            ' number plan listing's GUID with the final flag True.
            If dtSetDeviceList.Rows.Count = 0 And number_Start < 2 Then
                'get data by portGuid and phone number and number start 1
                dtSetDeviceList = GetSwitch_EWSD_SetDeviceRecords_FindRecord(m_SwitchGUID, dtSetDeviceCairs, portGuid, False)
            End If

            'Get Setdevice Records not filted with devicenumber try to get records by dialplan
            If dtSetDeviceList.Rows.Count = 0 And number_Start < 2 Then
                ' drNumperPlan is always assigned here, because both cases without a number plan
                ' row have already left the method.
                Dim NumberPlan_GUID As Guid = drNumperPlan(numberPlanSchema.Fn(Common.Schema.NumberPlanListing.Fields.GUID, False))
                dtSetDeviceList = GetSwitch_EWSD_SetDeviceRecords_FindRecord(m_SwitchGUID, dtSetDeviceCairs, NumberPlan_GUID, True)
            End If

            Dim associatedSiteGuid As Guid
            ' A device number of 1 discards any candidate, so nothing is imported and the site
            ' drop-down is pruned to the switch's sites instead.
            If devicenumber = 1 Then
                'ignore record
                dtSetDeviceList.Clear()
            Else
                If dtSetDeviceList.Rows.Count > 0 Then
                    Dim drSetDeviceCairs As DataRow = dtSetDeviceList.Rows(0)
                    Dim numberofSides As Byte = CByte(drSetDeviceCairs(SwitchSyncSchema.Fn(View.SwitchSyncNSetDeviceList.Fields.Number_of_Side)))
                    ' Example: a candidate with 2 sides against number_Start 1 is cleared rather
                    ' than imported.
                    If numberofSides = number_Start Then
                        associatedSiteGuid = drSetDeviceCairs(SwitchSyncSchema.Fn(SwitchSyncNSetDeviceList.Fields.SiteGUID))

                        'add to dataset and dropdown combo
                        dsSwitchAndCAIRSData.Tables(SwitchSyncSchema.ViewName).ImportRow(drSetDeviceCairs)
                    Else
                        dtSetDeviceList.Clear()
                    End If
                End If
            End If

            'Add Site Drop-Down
            Dim dt As DataTable = dsSwitchAndCAIRSData.Tables(SwitchSyncSchema.ViewName)
            ' The drop-down is built on the view's SiteGUID column; its rows are then read from
            ' the table named "DropDown_SiteGUID".
            Dim dc As DataColumn = dt.Columns(SwitchSyncSchema.Fn(Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.SiteGUID))
            maintenance.BuildSiteDropdownFromLoadedSiteTree(p_modelState, dc, True)

            Dim dtDropDownSiteTree As DataTable = dsSwitchAndCAIRSData.Tables("DropDown_" & Unique.CAIRS.Common.Schema.View.SwitchSyncNSetDeviceList.Fields.SiteGUID.ToString)

            'Check if the associated site is still present
            If dtSetDeviceList.Rows.Count > 0 Then
                ' A matched record's site must appear among the drop-down's ValueKEY values, or
                ' the match is rejected.
                Dim isFound As Boolean = False
                Dim siteGuid As Guid
                For Each dr As DataRow In dtDropDownSiteTree.Rows
                    siteGuid = CType(dr("ValueKEY"), Guid)
                    If siteGuid = associatedSiteGuid Then
                        isFound = True
                        Exit For
                    End If
                Next

                ' With multipleRecords True the caller gets the generic directory message instead
                ' of the site message.
                If isFound = False Then
                    'throw error
                    If multipleRecords = True Then
                        p_modelState.HashTable("ErrorMsg") = "Cannot add directory does not exist for this switch."
                        Return False
                    Else
                        Throw New Utilities.UniqueException("Associated site is no longer related to this number's dial plan. Site must be selected in Number Plan for this dial plan under System Admin.")
                    End If

                End If
            Else
                ' With no match, the drop-down keeps only sites linked to the switch in
                ' SwitchSiteAssociation. Example: drop-down sites A, B and C with associations A
                ' and C removes B.
                Dim siteSchema As New SwitchSiteAssociation
                Dim dt1 As DataTable = Me.GetSwitchSiteAssociation_SwitchGUID(m_SwitchGUID)
                Dim gl As New List(Of Guid)
                For Each dr As DataRow In dt1.Rows
                    gl.Add(CType(dr(siteSchema.Fn(Unique.CAIRS.Common.Schema.SwitchSiteAssociation.Fields.SiteGUID, False)), Guid))
                Next

                If dtDropDownSiteTree.Rows.Count > 0 Then
                    Dim g As Guid
                    Dim _dr As DataRow
                    For Each _dr In dtDropDownSiteTree.Rows
                        g = CType(_dr("ValueKEY"), Guid)
                        If gl.IndexOf(g) = -1 Then
                            _dr.Delete()
                        End If

                    Next

                    ' AcceptChanges completes the deletions, so the rows marked above leave the
                    ' drop-down table.
                    dtDropDownSiteTree.AcceptChanges()
                End If
            End If
        Else
            ' Reached when the switch-side display table has no row for this sync item.
            If multipleRecords = True Then
                p_modelState.HashTable("ErrorMsg") = "Cannot add directory does not exist for this switch."
                Return False
            Else
                Throw New Utilities.UniqueException("Related data not found in table: " & setDeviceSchema.TableName & ", Contact Contoso.")
            End If
        End If
        displayBuilder = Nothing
        ' True is returned only after every check above has passed.
        Return (True)
    End Function

End Class
