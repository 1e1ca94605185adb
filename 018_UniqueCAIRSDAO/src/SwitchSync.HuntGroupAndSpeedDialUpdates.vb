Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Core.Business.Cairs
Imports Unique.CAIRS.DTO.DAO
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.Utilities.Search

Partial Public Class SwitchSync
    Implements IDAOHandler



#Region " Delete 'HuntGroup'  "

    ''' <summary>
    ''' Reads only the first row of the sync table and of the hunt group view. The view row supplies
    ''' the GUID passed as the member to delete.
    ''' </summary>
    Private Sub Do_EWSD_HuntGroupDeleteRecord(ByVal p_modelState As ModelState)

        'Delete a record from the SwitchSync_EWSD_HuntGroup table

        'Get the DataSet
        Dim l_DS As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
        'Schema Objects
        Dim l_SSyncEWSDUserPROFILEObj As New SwitchSync_EWSD_HuntGroup

        Dim l_DT As DataTable
        l_DT = l_DS.Tables(l_SSyncEWSDUserPROFILEObj.TableName)

        'Get reference to row
        Dim l_Row As DataRow = l_DT.Rows(0)

        'DirHuntGroupGUID
        Dim l_DirHuntGroupGUID As Guid
        l_DirHuntGroupGUID = CType(l_Row(l_SSyncEWSDUserPROFILEObj.Fn(SwitchSync_EWSD_HuntGroup.Fields.DirHuntGroupGUID)), Guid)

        'GET PILOT HUNT GROUP GUID from view
        Dim l_PilotDirHuntGroupGUID As Guid
        Dim l_ViewObj As New View.SwitchSyncHuntGroupList
        Dim l_viewDT As DataTable
        l_viewDT = l_DS.Tables(l_ViewObj.ViewName)
        Dim l_ViewRow As DataRow = l_viewDT.Rows(0)
        l_PilotDirHuntGroupGUID = CType(l_ViewRow(l_ViewObj.Fn(SwitchSyncHuntGroupList.Fields.PilotDirHuntGroupGUID)), Guid)

        'SwitchGUID
        Dim l_SwitchGUID As Guid
        l_SwitchGUID = CType(l_Row(l_SSyncEWSDUserPROFILEObj.Fn(SwitchSync_EWSD_HuntGroup.Fields.SwitchGUID)), Guid)

        'SyncType
        Dim l_SyncType As Byte = 103 '(103=HuntGroup)

        'Delete Member hunt group
        AttemptDeleteSwitchHuntGroupMemeber_GUID(l_PilotDirHuntGroupGUID, l_SwitchGUID)

        'Set Statuscode to processed
        p_modelState.HashTable("StatusCode") = DTO.Table.SwitchRequest.ProcessStatus.Completed
        'Set RequestDetails
        p_modelState.HashTable("RequestDetails") = "Manual"
        'Set SwitchGUID
        p_modelState.HashTable("SwitchGUID") = l_SwitchGUID

        'Save DataSync Log for deletion
        SaveDataSyncLog(p_modelState, l_SwitchGUID, 1, l_SyncType)

        'Need to update Import Log record (switchSynlog not created)
        Dim switchType As Byte = 1 ' switchtype of 1 specfic to hunt group
        ' Hashtable.Add throws if the key is already present, unlike the indexer assignments
        ' above. The model state must not already hold these keys.
        p_modelState.HashTable.Add("switchType", switchType)
        p_modelState.HashTable.Add("DELETE", True)
        p_modelState.HashTable.Add("DataTable", l_DT)
        ' The import log is written from l_DT before the sync row is deleted, while its values are
        ' still there.
        Do_AddToImportLog(p_modelState)

        ' The sync row is removed last, only after the member delete and both logs have succeeded.
        ' Any earlier exception leaves it in place.
        DeleteSwitchSync_EWSD_HuntGroup_GUID(l_DirHuntGroupGUID)

    End Sub

#End Region


    ''' <summary>
    ''' The member GUID is looked up first, so that member must exist or Rows(0) throws. A
    ''' SwitchHuntGroup row found by switch and DirectoryLineGUID marks the member as the pilot. In
    ''' that case the member row goes first and the header second. A non-pilot only loses its member
    ''' row.
    ''' </summary>
    Private Sub AttemptDeleteSwitchHuntGroupMemeber_GUID(ByVal switchHuntGroupMemberGUID As Guid, ByVal switchGUID As Guid)

        'Get the member details
        Dim l_swHGMDT As DataTable = GetSwitchHuntGroupMember_GUIDCommand(switchHuntGroupMemberGUID)
        Dim l_swHGMObj As New Common.Schema.SwitchHuntGroupMember

        Dim l_DirHuntGroupGUID As Guid = CType(l_swHGMDT.Rows(0)(l_swHGMObj.Fn(Common.Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID)), Guid)
        Dim l_DirectoryLineGUID As Guid = CType(l_swHGMDT.Rows(0)(l_swHGMObj.Fn(Common.Schema.SwitchHuntGroupMember.Fields.DirectoryLineGUID)), Guid)
        'Note: SwitchHuntGroup.PilotDirHuntGroupMemberGUID = SwitchHuntGroupMember.DirectoryLineGUID (errored coding in db (one guid needed))
        Dim l_SwitchHuntGroupTable As DataTable = GetSwitchHuntGroup_SwitchGUID_DirectoryLineGUID(switchGUID, l_DirectoryLineGUID)
        Dim l_SwitchHuntGroupObj As New Common.Schema.SwitchHuntGroup

        'Verify existance of hunt group
        Dim l_HuntGroupExists As Boolean = False
        Dim l_pilotMemberGUID As Guid
        If l_SwitchHuntGroupTable.Rows.Count > 0 Then
            l_HuntGroupExists = True
            l_pilotMemberGUID = CType(l_SwitchHuntGroupTable.Rows(0).Item(l_SwitchHuntGroupObj.Fn(Common.Schema.SwitchHuntGroup.Fields.PilotDirHuntGroupMemberGUID)), Guid)
        End If

        If l_HuntGroupExists Then
            'if hunt group exists, then the member being deleted is the pilot

            'Check if the pilot has no other members 
            l_swHGMDT = GetSwitchHuntGroupMember_directoryHuntGroupGUID(l_DirHuntGroupGUID)
            ' The pilot's own member row is part of this list, so a count of 1 means the pilot
            ' stands alone. For example, a pilot plus one member gives 2, and the delete is
            ' refused before anything is removed.
            If l_swHGMDT.Rows.Count > 1 Then
                Throw New Exception("The Hunt Member you attempted to delete is the pilot with other members still linked to it." & vbNewLine & _
                    "Delete out other members before deleting the pilot.")
            End If

            'if none then then Delete Member
            DeleteSwitchHuntGroupMembers_DirectoryLineGUID(l_DirectoryLineGUID)

            'the delete the pilot
            DeleteSwitchHuntGroup_switchGUID_pilotMemberGUID(switchGUID, l_pilotMemberGUID)

        Else
            'if hunt group does not exist, then the member being deleted is not the pilot (therefore valid) 
            'Delete Member
            DeleteSwitchHuntGroupMembers_DirectoryLineGUID(l_DirectoryLineGUID)

        End If

    End Sub

#Region "Update Multiple 'HuntGroup'"

    ''' <summary>
    ''' Nothing is logged and no status is set when no rows are pending. Otherwise the DataSync log
    ''' records the success count before any error is raised.
    ''' </summary>
    Private Sub Do_EWSD_HuntGroupUpdateMultipleRecords(ByVal p_modelState As ModelState)

        Dim l_switchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
        'Schema Objects
        Dim l_SSyncObj As New SwitchSync_EWSD_HuntGroup

        'Function returns all HuntGroup to be updated
        Dim dtSwitchSyncDataHuntGroup As DataTable = GetMultiSwitchSyncDataHuntGroup_Switch(l_switchGUID)

        'SyncType HuntGroup 103
        Dim l_SyncType As Byte = 103

        'lets loop through data table if > 0
        If dtSwitchSyncDataHuntGroup.Rows.Count > 0 Then
            Dim l_errmsg As String = ""
            'redirect to save multiple HuntGroups
            SaveHuntGroupMultipleRecords(p_modelState, dtSwitchSyncDataHuntGroup, l_switchGUID, l_errmsg)
            'Set Statuscode to complete
            p_modelState.HashTable("StatusCode") = DTO.Table.SwitchRequest.ProcessStatus.Completed
            'Save DataSync Log for update, using success count declared in module level variable
            SaveDataSyncLog(p_modelState, l_switchGUID, m_SuccessCount, l_SyncType)

            'throw exception on failure or incomplete records
            If l_errmsg <> "" Then
                ' Raised only after the status and log are saved, so rows that did import stay
                ' imported and counted.
                Throw New UniqueException(l_errmsg)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Failed rows are left with Imported unchanged, so they stay pending. The sync table and
    ''' import log are saved once, after the loop. An exception inside the loop therefore saves
    ''' neither.
    ''' </summary>
    Private Sub SaveHuntGroupMultipleRecords(ByVal p_modelState As ModelState, ByVal dtSwitchSyncDataHuntGroup As DataTable, ByVal switchGUID As Guid, ByRef multiErrMsg As String)
        'Schema Objects
        Dim l_SSyncObj As New SwitchSync_EWSD_HuntGroup

        'variables
        Dim l_HuntGroupName As String
        Dim l_LocationNumber As Integer
        Dim l_DirNumber As String
        Dim l_PortName As String

        'Import Log
        Dim l_ImportLogObj As New SwitchSyncImportLog
        Dim dtImportLog As DataTable = GetBlankSwitchSyncImportLog_DAO()
        Dim drImportLog As DataRow
        Dim importLogDetailMsg As String
        importLogDetailMsg = ""

        'get session user name
        Dim sessionUserName As DTO.Table.UserLookup.DTOBasic
        ' Needs m_UserPrivs, which is only set by the Friend entry points. Without it UserGUID
        ' cannot be read.
        sessionUserName = GetUserDetails(m_UserPrivs.UserGUID)
        'SyncType HuntGroup 103
        Dim l_SyncType As Byte = 103

        'reset m_successcount to 0
        m_SuccessCount = 0
        'lets loop through datatable for hunt groups 
        For Each l_row As DataRow In dtSwitchSyncDataHuntGroup.Rows

            ' CType of a DBNull column to String or Integer throws. One null in these columns
            ' aborts the whole batch before anything is saved.
            l_HuntGroupName = CType(l_row(l_SSyncObj.Fn(SwitchSync_EWSD_HuntGroup.Fields.Hunt_Group_Name)), String)
            l_LocationNumber = CType(l_row(l_SSyncObj.Fn(SwitchSync_EWSD_HuntGroup.Fields.Position)), Integer)
            l_DirNumber = CType(l_row(l_SSyncObj.Fn(SwitchSync_EWSD_HuntGroup.Fields.Directory_Number)), String)
            l_PortName = CType(l_row(l_SSyncObj.Fn(SwitchSync_EWSD_HuntGroup.Fields.Port_Name)), String)

            'add HuntGroup
            Dim l_success As Boolean = Do_HuntGroupUpdateRecord_MultiTablesView(l_row, True, multiErrMsg)

            'If update success the count success and add record to Import Log
            If l_success Then
                m_SuccessCount += 1 'add 1

                'lets build import log Detail message
                importLogDetailMsg = SwitchSync_EWSD_HuntGroup.Fields.Hunt_Group_Name.ToString & " = " & l_HuntGroupName
                importLogDetailMsg &= ", " & SwitchSync_EWSD_HuntGroup.Fields.Position.ToString & " = " & l_LocationNumber
                importLogDetailMsg &= ", " & SwitchSync_EWSD_HuntGroup.Fields.Directory_Number.ToString & " = " & l_DirNumber
                importLogDetailMsg &= ", " & SwitchSync_EWSD_HuntGroup.Fields.Port_Name.ToString & " = " & l_PortName

                drImportLog = dtImportLog.NewRow()
                drImportLog.Item(l_ImportLogObj.Fn(SwitchSyncImportLog.Fields.GUID)) = Guid.NewGuid
                drImportLog.Item(l_ImportLogObj.Fn(SwitchSyncImportLog.Fields.SwitchGUID)) = switchGUID
                drImportLog.Item(l_ImportLogObj.Fn(SwitchSyncImportLog.Fields.SyncType)) = l_SyncType
                ' Now is local server time.
                drImportLog.Item(l_ImportLogObj.Fn(SwitchSyncImportLog.Fields.Date_Time)) = Now
                drImportLog.Item(l_ImportLogObj.Fn(SwitchSyncImportLog.Fields.User_Name)) = sessionUserName.UserName
                drImportLog.Item(l_ImportLogObj.Fn(SwitchSyncImportLog.Fields.DataImported)) = importLogDetailMsg

                dtImportLog.Rows.Add(drImportLog)

                'set imported to true and empty errormsg for each HuntGroup record 
                l_row(l_SSyncObj.Fn(SwitchSync_EWSD_HuntGroup.Fields.Imported)) = True
                l_row(l_SSyncObj.Fn(SwitchSync_EWSD_HuntGroup.Fields.Notes)) = ""
            End If

        Next

        'Update SwitchSync_EWSD_HuntGroup table back to with results
        UpdateSwitchSyncDataHuntGroup(dtSwitchSyncDataHuntGroup)

        'Save SwitchSyncImportLogChanges hunt group records
        SaveSwitchSyncImportLogChanges_DAO(dtImportLog)

    End Sub


#End Region


#Region " Sync 'Time' "

    ''' <summary>
    ''' Stores the caller's privileges on the instance before delegating. Later calls on the same
    ''' instance reuse them.
    ''' </summary>
    Friend Sub Do_EWSD_TimeSync(ByVal modState As ModelState, ByVal userPrivileges As Privileges)
        m_UserPrivs = userPrivileges
        Do_EWSD_TimeSync(modState)
    End Sub

    ''' <summary>
    ''' Hours and minutes both come from one Now, so they cannot straddle a minute change. HH is
    ''' 24-hour and zero-padded, e.g. 09:05 gives "09" and "05".
    ''' </summary>
    Private Sub Do_EWSD_TimeSync(ByVal p_modelState As ModelState)

        Dim l_switchTime As DateTime = Now

        Dim l_Hours As String = Format(l_switchTime, "HH")
        Dim l_Minutes As String = Format(l_switchTime, "mm")

        p_modelState.HashTable("Hours") = l_Hours
        p_modelState.HashTable("Minutes") = l_Minutes

    End Sub

#End Region


#Region " Out of Sync 'SpeedDial' "

    ''' <summary>
    ''' Filters by SwitchSyncGUID AND (PortIsSyncd = False OR PortIsSyncd IS NULL). A NULL never
    ''' equals False in SQL, so unassigned records need the separate IS test.
    ''' </summary>
    Private Sub Do_LoadSpeedDial_OutOfSync(ByVal p_modelState As ModelState)

        Dim db As New DisplayBuilderHelper

        Dim l_SwitchSyncGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)

        'Setup Default Search
        Dim l_Search As Search.Group
        l_Search = New Search.Group
        l_Search.AddItemToSearch(New Search.Item(SwitchSync_EWSD_KeyFeature.Fields.SwitchSyncGUID.ToString, "=", l_SwitchSyncGUID, DbType.Guid))

        ''Setup Default OutOfSync 
        ''Speed Dial data that exists in the switch and cairs but is not in sync. 'OR'
        ''Speed Dial data that exists in the swtich  but not  assigned to CAIRS.
        Dim l_group = New Search.Group(Search.SearchOperator.Or)

        'If a field does not exist on the port record and you assign a port to CAIRS then your displaying a record and it is Out of Sync (value 0)
        l_group.AddItemToSearch(New Search.Item(SwitchSync_EWSD_Port.Fields.DataSame.ToString, "=", "False", DbType.Boolean))
        'if a device exists but is not assigned to CAIRS then out of sync.
        l_group.AddItemToSearch(New Search.Item(SwitchSync_EWSD_Port.Fields.DataSame.ToString, " IS ", DBNull.Value, DbType.Boolean))

        l_Search.AddGroupToSearch(l_group)

        ''Setup Default Order
        Dim l_Order As String = " ORDER BY " & SwitchSync_EWSD_HuntGroup.Fields.Hunt_Group_Name.ToString
        l_Order &= ", " & SwitchSync_EWSD_HuntGroup.Fields.Position.ToString

        Dim l_DataSet As DataSet
        l_DataSet = db.BuildDisplayDataByUserPrivileges("SwitchSync.List.HUNTGROUPSYNC", m_UserPrivs, _
                                                   l_Search, l_Order, Nothing, Nothing, Nothing, Nothing, Nothing)

        'Set the DataSet in the modelState
        p_modelState.HashTable("DataSet") = l_DataSet


    End Sub

#End Region

#Region " In Sync 'SpeedDial' "

    Private Sub Do_LoadSpeedDial_InSync(ByVal p_modelState As ModelState)

        Dim db As New DisplayBuilderHelper

        Dim l_SwitchSyncGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)

        'Setup Default Search
        Dim l_Search As Search.Group
        l_Search = New Search.Group
        l_Search.AddItemToSearch(New Search.Item(SwitchSync_EWSD_KeyFeature.Fields.SwitchSyncGUID.ToString, "=", l_SwitchSyncGUID, DbType.Guid))
        ' In-sync here means only rows already marked Imported for this sync run.
        l_Search.AddItemToSearch(New Search.Item(SwitchSync_EWSD_KeyFeature.Fields.Imported.ToString, "=", "True", DbType.Boolean))

        ''Setup Default Order
        Dim l_Order As String = " ORDER BY " & SwitchSync_EWSD_HuntGroup.Fields.Hunt_Group_Name.ToString
        l_Order &= ", " & SwitchSync_EWSD_HuntGroup.Fields.Position.ToString

        Dim l_DataSet As DataSet
        l_DataSet = db.BuildDisplayDataByUserPrivileges("SwitchSync.List.HUNTGROUPSYNC", m_UserPrivs, _
                                                   l_Search, l_Order, Nothing, Nothing, Nothing, Nothing, Nothing)

        'Set the DataSet in the modelState
        p_modelState.HashTable("DataSet") = l_DataSet

    End Sub


#End Region

#Region " Sync 'SpeedDial' "

    Friend Sub Do_PerformSpeedDialSync(ByVal modState As ModelState, ByVal userPrivileges As Privileges)
        m_UserPrivs = userPrivileges
        Do_PerformSpeedDialSync(modState)
    End Sub

    ''' <summary>
    ''' SwitchGUID must be read before Clear, which removes every key, including any the caller set.
    ''' </summary>
    Private Sub Do_PerformSpeedDialSync(ByVal p_modelState As ModelState)

        'Set the SwitchGuid in module variables
        m_SwitchGUID = CType(p_modelState.HashTable("SwitchGUID"), Guid)

        'clear model state member variables
        p_modelState.HashTable.Clear()

    End Sub


#End Region


#Region "Update 'HuntGroup' "

    ''' <summary>
    ''' Uses Hashtable.Add for switchType, SyncType, SwitchGUID, DataTable, OutofSyncCount,
    ''' StatusCode and RequestId. Any of these already present in the model state throws.
    ''' </summary>
    Private Sub Do_SpeedDialUpdateRecord(ByVal p_modelState As ModelState)

        'Schema Objects
        Dim l_DS As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
        Dim l_SSyncEWSDSpeedDialObj As New SwitchSync_EWSD_HuntGroup

        Dim l_DT As DataTable
        l_DT = l_DS.Tables(l_SSyncEWSDSpeedDialObj.TableName)

        'Get reference to row
        Dim l_Row As DataRow = l_DT.Rows(0)

        'SwitchGUID
        Dim l_SwitchGUID As Guid
        l_SwitchGUID = CType(l_Row(l_SSyncEWSDSpeedDialObj.Fn(SwitchSync_EWSD_HuntGroup.Fields.SwitchGUID)), Guid)

        'SyncType
        Dim l_SyncType As Byte = 103

        '1 = user initiated sync (manual imported one record at a time)
        Dim switchType As Byte = 1
        'add switchType to modelstate
        p_modelState.HashTable.Add("switchType", switchType)

        'update hunt group & hunt group member record
        'calls save function for hunt group & hunt group member to modify database 
        Do_HuntGroupUpdateRecord_MultiTablesView(l_Row, False, "")

        'Save Data to switchSyncDataHuntGroup
        UpdateSwitchSyncDataHuntGroup(l_DT)

        'Add SyncType to Model state
        p_modelState.HashTable.Add("SyncType", l_SyncType)

        'SwitchGUID
        p_modelState.HashTable.Add("SwitchGUID", l_SwitchGUID)

        'Datatable
        p_modelState.HashTable.Add("DataTable", l_DT)

        'AddToImportLog call
        Do_AddToImportLog(p_modelState)

        ' The stored count is one less than the fetched count, e.g. 5 becomes 4.
        Dim l_Count As Integer = GetOutOfSyncCount(l_SwitchGUID, l_SyncType)
        p_modelState.HashTable.Add("OutofSyncCount", l_Count - 1)
        'Update the status
        p_modelState.HashTable.Add("StatusCode", DTO.Table.SwitchRequest.ProcessStatus.Completed)
        ' A new RequestId is generated on every call, so each manual update is logged as its own
        ' request.
        p_modelState.HashTable.Add("RequestId", Guid.NewGuid)
        'Save data to dump processing log table
        Do_SaveDumpInfoToSwitchSyncLog_EWSD(p_modelState)

    End Sub


    ''' <summary>
    ''' Order of lookups: number plan, then set device, then hunt group header by name and switch.
    ''' With importMultiRec True every failure returns False instead of throwing, so a batch can
    ''' skip the row and carry on.
    ''' </summary>
    Private Function Do_SpeedDialUpdateRecord_MultiTablesView(ByVal drSwitchSyncDataHuntGroup As DataRow, Optional ByVal importMultiRec As Boolean = False) As Boolean

        'Schema Objects
        Dim l_SSyncEWSD_hgObj As New SwitchSync_EWSD_HuntGroup
        Dim l_DirHuntGroupMemberGUID As Guid

        'get columns from row (hunt group)
        l_DirHuntGroupMemberGUID = CType(drSwitchSyncDataHuntGroup(l_SSyncEWSD_hgObj.Fn(SwitchSync_EWSD_HuntGroup.Fields.DirHuntGroupGUID)), Guid)
        Dim l_SwitchGUID As Guid = CType(drSwitchSyncDataHuntGroup(l_SSyncEWSD_hgObj.Fn(SwitchSync_EWSD_HuntGroup.Fields.SwitchGUID)), Guid)
        Dim l_HuntGroupName As String = CType(drSwitchSyncDataHuntGroup(l_SSyncEWSD_hgObj.Fn(SwitchSync_EWSD_HuntGroup.Fields.Hunt_Group_Name)), String)
        Dim l_HuntGroupPos As Integer = CType(drSwitchSyncDataHuntGroup(l_SSyncEWSD_hgObj.Fn(SwitchSync_EWSD_HuntGroup.Fields.Position)), Integer)
        Dim l_Dn As String = CType(drSwitchSyncDataHuntGroup(l_SSyncEWSD_hgObj.Fn(SwitchSync_EWSD_HuntGroup.Fields.Directory_Number)), String)
        Dim l_PortName As String = CType(drSwitchSyncDataHuntGroup(l_SSyncEWSD_hgObj.Fn(SwitchSync_EWSD_HuntGroup.Fields.Port_Name)), String)

        'to return success
        Dim success As Boolean = False

        'Process:

        '1a)=
        'find the directory number on the number plan for this switch
        Dim l_DirNumDT As DataTable = GetNumberPlanListing_SwitchGUID_DirectoryNumber(l_SwitchGUID, l_Dn)
        'if we couldnt find directory number
        If l_DirNumDT.Rows.Count = 0 Then
            'try the number plans listed by switch
            l_DirNumDT = GetNumberPlanListingBySwitch_SwitchGUID_DirNumber(l_SwitchGUID, l_Dn)
            ' Both the switch's own number plan and the plans listed by switch have no such
            ' number.
            If l_DirNumDT.Rows.Count = 0 Then
                If importMultiRec Then
                    Return success
                Else
                    Throw New UniqueException("Cannot assign Hunt Group: " & l_HuntGroupName & "; Directory Number: " & l_Dn & ", does not exist on any dial plans for this switch.")
                End If
            End If
        End If

        '2)=
        'find setdevice from port assigned to the switch (setdevice with portname must exist already)
        'from setdevice get setdeviceguid

        Dim l_setDeviceDT As DataTable = GetSetDeviceList_SwitchGUID_DirectoryNumber_PortName(l_SwitchGUID, l_Dn, l_PortName)
        'if we couldnt find setdevice then error with port number is not assigned
        Dim l_ObjSetDeviceView As SwitchSyncNSetDeviceList

        Dim l_setDeviceGUID As Guid
        ' The set device must already exist with this port on this switch. Only the first match is
        ' used.
        If l_setDeviceDT.Rows.Count > 0 Then
            l_ObjSetDeviceView = New View.SwitchSyncNSetDeviceList
            Dim l_SetDeviceRow As DataRow = l_setDeviceDT.Rows(0)
            'SetDeviceGUID
            l_setDeviceGUID = CType(l_SetDeviceRow(l_ObjSetDeviceView.Fn(SwitchSyncNSetDeviceList.Fields.SetDeviceGUID)), Guid)
        Else
            'error as we have device without a assigned port to this switch as port must be assigned first
            If importMultiRec Then
                Return success
            Else
                Throw New UniqueException("Cannot assign Hunt Group: " & l_HuntGroupName & "; Directory Number: " & l_Dn & ", is not assigned")
            End If
        End If


        '3)=
        'if position = 1 (pilot) the insert into switchhuntgroup to get directorylineGUID
        'if position > 1 then find existing switchhuntgroup and pilot directorylineguid from 
        '-------------------------- IF pilot = 1 ---------------------------
        Dim l_swHGDT As DataTable = GetSwitchHuntGroup_HuntGroupName_SwitchGUID(l_HuntGroupName, l_SwitchGUID)

        '-----------------Declare Objects --------------------
        Dim l_ObjSwithcHuntGroup As New Common.Schema.SwitchHuntGroup
        ' This empty table is replaced by a queried or blank member table before any row is added,
        ' so it never supplies a schema itself.
        Dim l_SwHuntGroupMemberDT As New DataTable
        Dim l_ObjSwithcHuntGroupMember As New Common.Schema.SwitchHuntGroupMember
        Dim l_swHGRow As DataRow
        Dim l_SwHGMRow As DataRow
        '----------------------------------------------------

        Dim l_HuntGroupMemberExists As Boolean = False
        If l_swHGDT.Rows.Count > 0 Then
            'if directoryLineGUID Exists, then add a New member record (setDeviceGUID is unique)

            'Get Pilot directoryLineGUID 
            l_swHGRow = l_swHGDT.Rows(0)
            'PILOT dirhuntgroupGUID
            Dim l_pilotDirHuntGroupGUID As Guid
            l_pilotDirHuntGroupGUID = CType(l_swHGRow(l_ObjSwithcHuntGroup.Fn(Common.Schema.SwitchHuntGroup.Fields.GUID)), Guid)

            'get swhuntgroupmember base on the pilots GUID
            l_SwHuntGroupMemberDT = GetSwitchHuntGroupMember_directoryHuntGroupGUID(l_pilotDirHuntGroupGUID)
            If l_SwHuntGroupMemberDT.Rows.Count > 0 Then
                'check if member exists?
                Dim l_memberPosition As Integer
                For Each l_SwHGMRow In l_SwHuntGroupMemberDT.Rows
                    l_memberPosition = CType(l_SwHGMRow(l_ObjSwithcHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.Position)), Integer)
                    ' Duplicates are detected by position alone. A second device at an existing
                    ' position is refused even if the device differs.
                    If l_memberPosition = l_HuntGroupPos Then
                        l_HuntGroupMemberExists = True
                        If importMultiRec Then
                            Return success
                        Else
                            Throw New UniqueException("If this occurs then the data sync comparision could be incorrect, contact Northwind Systems.")
                        End If
                    End If
                Next

                'EXISTING HUNT GROUP BUT DOES NOT EXIST CAIRS
                'so add additional member record
                If l_HuntGroupMemberExists = False Then
                    l_SwHGMRow = l_SwHuntGroupMemberDT.NewRow
                    l_SwHGMRow.Item(l_ObjSwithcHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.GUID)) = Guid.NewGuid
                    l_SwHGMRow.Item(l_ObjSwithcHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID)) = l_pilotDirHuntGroupGUID
                    ' DirectoryLineGUID holds the set device GUID, the same value written as
                    ' PilotDirHuntGroupMemberGUID on a new header. The pilot lookup in
                    ' AttemptDeleteSwitchHuntGroupMemeber_GUID depends on these two matching.
                    l_SwHGMRow.Item(l_ObjSwithcHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.DirectoryLineGUID)) = l_setDeviceGUID
                    l_SwHGMRow.Item(l_ObjSwithcHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.Position)) = l_HuntGroupPos
                    l_SwHuntGroupMemberDT.Rows.Add(l_SwHGMRow)
                    UpdateSwitchHuntGroupMemberTable(l_SwHuntGroupMemberDT)
                    success = True
                End If
            Else
                ''if ADD NEW member to CAIRS then HuntGroup table when passed members dirhuntgroupGUID should also be passed
                l_SwHGMRow = l_SwHuntGroupMemberDT.NewRow
                l_SwHGMRow.Item(l_ObjSwithcHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.GUID)) = Guid.NewGuid
                l_SwHGMRow.Item(l_ObjSwithcHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID)) = l_pilotDirHuntGroupGUID
                l_SwHGMRow.Item(l_ObjSwithcHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.DirectoryLineGUID)) = l_setDeviceGUID
                l_SwHGMRow.Item(l_ObjSwithcHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.Position)) = l_HuntGroupPos
                l_SwHuntGroupMemberDT.Rows.Add(l_SwHGMRow)
                UpdateSwitchHuntGroupMemberTable(l_SwHuntGroupMemberDT)
                success = True
            End If
        Else
            'if directoryLine does not Exist, then
            'add a New hunt group pilot with members record but only of 'postion 1'!


            'else if hunt group does not exist then insert a new hunt group if and only if, position = 1
            If l_HuntGroupPos = 1 Then
                'Add Header first
                l_swHGRow = l_swHGDT.NewRow
                'New swGroupHuntGroup GUID for header
                Dim l_HuntGroupGUID As Guid = Guid.NewGuid
                l_swHGRow.Item(l_ObjSwithcHuntGroup.Fn(Common.Schema.SwitchHuntGroup.Fields.GUID)) = l_HuntGroupGUID
                'set setDevice dir line for New member with pilot PilotdirHuntGroupMemberGUID in SwithcHuntGroup database
                l_swHGRow.Item(l_ObjSwithcHuntGroup.Fn(Common.Schema.SwitchHuntGroup.Fields.PilotDirHuntGroupMemberGUID)) = l_setDeviceGUID
                l_swHGRow.Item(l_ObjSwithcHuntGroup.Fn(Common.Schema.SwitchHuntGroup.Fields.SwitchGUID)) = l_SwitchGUID
                l_swHGRow.Item(l_ObjSwithcHuntGroup.Fn(Common.Schema.SwitchHuntGroup.Fields.Hunt_Group_Name)) = l_HuntGroupName
                'Leave CallOverflow column Null
                l_swHGRow.Item(l_ObjSwithcHuntGroup.Fn(Common.Schema.SwitchHuntGroup.Fields.Imported)) = 1

                l_swHGDT.Rows.Add(l_swHGRow)
                ' The header is saved before the member row, so the member's DirHuntGroupGUID
                ' points at a header that already exists.
                UpdateSwitchHuntGroupTable(l_swHGDT)

                'Add Member Record 
                l_SwHuntGroupMemberDT = GetSwitchHuntGroupMember_Blank()
                l_SwHGMRow = l_SwHuntGroupMemberDT.NewRow
                l_SwHGMRow.Item(l_ObjSwithcHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.GUID)) = Guid.NewGuid
                l_SwHGMRow.Item(l_ObjSwithcHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID)) = l_HuntGroupGUID
                l_SwHGMRow.Item(l_ObjSwithcHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.DirectoryLineGUID)) = l_setDeviceGUID
                l_SwHGMRow.Item(l_ObjSwithcHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.Position)) = l_HuntGroupPos
                l_SwHuntGroupMemberDT.Rows.Add(l_SwHGMRow)
                UpdateSwitchHuntGroupMemberTable(l_SwHuntGroupMemberDT)
                success = True
            Else
                'Add Member record only if hunt group Exists!
                If importMultiRec Then
                    Return success
                Else
                    Throw New UniqueException("Cannot assign Hunt Group: " & l_HuntGroupName & "; member with position: " & l_HuntGroupPos & ", cannot be assigned before position 1")
                End If
            End If
        End If
        '--------------------- END IF 1 = pilot ---------------------------
        Return success
    End Function

#End Region


#Region "Update Multiple 'SpeedDial' "


    Private Sub Do_SpeedDialUpdateMultipleRecords(ByVal p_modelState As ModelState)

        Dim l_switchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
        'Schema Objects
        Dim l_SSyncObj As New SwitchSync_EWSD_HuntGroup

        'Function returns all hunt groups to be updated
        Dim dtSwitchSyncDataHuntGroup As DataTable = GetMultiSwitchSyncDataHuntGroup_Switch(l_switchGUID)

        'SyncType 103
        Dim l_SyncType As Byte = 103

        If dtSwitchSyncDataHuntGroup.Rows.Count > 0 Then
        End If


    End Sub

#End Region

End Class
