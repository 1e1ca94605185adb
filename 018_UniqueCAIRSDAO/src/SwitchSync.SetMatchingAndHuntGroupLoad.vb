Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common
Imports Unique.Utilities.Search.SimpleSqlFunctionType
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Cairs
Imports Unique.CAIRS.Common.Schema
Imports System.DirectoryServices
Imports System.Data.SqlTypes
Imports Unique.Utilities.Search.Group
Imports Unique.CUtil
Imports Unique.UtilityBase
Imports Unique.Utilities.Log
Imports Unique.Utilities.Search.SearchOperator
Imports Unique.Utilities.Check.NumericU
Imports Unique.Utilities.Time
Imports System.Data.SqlClient
Imports Unique.Utilities.StringManip
Imports Unique.Utilities.Constants
Imports Unique.CoreBase
Imports Unique.Utilities.FileSystem.IO
Imports System.IO
Imports Unique.Utilities.Collection

Partial Public Class SwitchSync
    Implements IDAOHandler

#Region "SwitchSync.SETSYNC"

    ''' <summary>
    ''' Finds the set in the switch records whose set type equals the requested button, for review.
    ''' It puts one display row in DataTable and the changed set records in SecondaryDataTable, and
    ''' changes no record.
    ''' </summary>
    Private Sub Do_EWSD_FindPossibleMatchingCairsRecForSetSync(ByVal p_modelState As ModelState)
        Dim sDirectoryNumber As String = CStr(p_modelState.HashTable.Item("Directory_Main"))
        Dim swGUID As System.Guid = DirectCast(p_modelState.HashTable.Item("SwitchGUID"), System.Guid)
        Dim ButtonNumber As String = CStr(p_modelState.HashTable.Item("ButtonNumber"))
        Dim PortNumber As String = CStr(p_modelState.HashTable.Item("PortName"))
        Dim setDevice As New SwitchSync_EWSD_SetDevice
        Dim viewSW_setDeviceList As New View.SwitchSyncNSetDeviceList
        Dim Ref As Integer
        Dim outOfSyncStatus As Byte = 0
        Dim index As Integer
        Dim possibleSetMainMates As DataTable
        Dim PopulatedsetDeviceRecs As DataTable


        ' Only records still open for processing count; the first row's set decides which set list
        ' is searched.
        Dim outOfSyncSetDeviceRecs As DataTable = GetSwitchSync_EWSD_SetDevice_SwitchGUID_DirectoryNumber_ButtonNum_Status(swGUID, sDirectoryNumber, ButtonNumber, encodeEventStatus.OpenForProcessing)

        If outOfSyncSetDeviceRecs.Rows.Count > 0 Then
            Dim setGUID As System.Guid = outOfSyncSetDeviceRecs.Rows(0).Item(setDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.SetMainGUID))

            possibleSetMainMates = GetSwitchSyncNSetDeviceList_SetGUID(setGUID)
            If possibleSetMainMates.Rows.Count > 0 Then
                PopulatedsetDeviceRecs = GetSwitchSync_EWSD_SetDevice_SwitchGUID_Port_Status(swGUID, PortNumber, encodeStatusOfSetDevice.Populated)
                For Each row As DataRow In possibleSetMainMates.Rows
                    Dim b As Byte = CByte(row(viewSW_setDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.SetType_Int)))
                    ' CByte throws if ButtonNumber is not a whole number from 0 to 255.
                    If b = CByte(ButtonNumber) Then
                        PortNumber = Trim(ObjectToCStr(row(viewSW_setDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Port_Name)), "NULL"))
                        ' Any port value that trims to the text NULL is treated as having no port,
                        ' the same as a missing one.
                        If PortNumber = "NULL" Then
                            index = Ref
                            outOfSyncStatus = 1
                        Else
                            ' Overwrites the caller's PortName with the port of the matched set,
                            ' so the caller sees where the match sits.
                            p_modelState.HashTable("PortName") = PortNumber
                            index = Ref
                            outOfSyncStatus = 2
                        End If
                        Exit For
                    End If
                    Ref += 1
                Next
            End If
        End If
        ' 0 means no match, 1 means a match with no port, and 2 means a match whose port was
        ' written to PortName.
        p_modelState.HashTable("ReturnValue") = outOfSyncStatus
        If outOfSyncStatus > 0 Then
            ' Index is the matched row's position, because Ref only counts the rows skipped before
            ' Exit For. This block is reached only when a match set outOfSyncStatus, so both
            ' possibleSetMainMates and PopulatedsetDeviceRecs were loaded.
            Dim possibleSetMainMateRow As DataRow = possibleSetMainMates.Rows(index)
            Dim dtToDisplay As DataTable = possibleSetMainMates.Clone
            dtToDisplay.TableName = viewSW_setDeviceList.ViewName
            dtToDisplay.Rows.Add(possibleSetMainMateRow.ItemArray)
            p_modelState.HashTable("DataTable") = dtToDisplay

            Dim setMainGuid As System.Guid
            setMainGuid = possibleSetMainMateRow(viewSW_setDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.SetMainGuid))

            Dim outOfSyncSetMainInst As DataTable = GetSwitchSync_EWSD_SetDevice_SetMain_Status(setMainGuid, encodeEventStatus.OpenForProcessing)
            Dim dt_modRecsSW As DataTable = outOfSyncSetMainInst.Clone
            dt_modRecsSW.TableName = "MODRECS"
            For Each row As DataRow In outOfSyncSetMainInst.Rows
                Dim portNum As String = row(setDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.Port_Name))
                Dim setType As Byte = row(setDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.SetType_int))
                Dim dr_Sync As DataRow
                For Each dr_Sync In PopulatedsetDeviceRecs.Rows
                    Dim Sync_portNum As String = dr_Sync(setDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.Port_Name))
                    Dim Sync_setType As Byte = dr_Sync(setDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.SetType_int))
                    If portNum = Sync_portNum And setType = Sync_setType Then
                        ' Pairs are added in order, the set-main row first and the populated row
                        ' right after it, so the display can read them two at a time.
                        dt_modRecsSW.Rows.Add(row.ItemArray)
                        dt_modRecsSW.Rows.Add(dr_Sync.ItemArray)
                    End If
                Next
                'add the set main to a list so that we can let the user edit it
                If setType < encodeSetDeviceType.DKPort Then
                    dt_modRecsSW.Rows.Add(row.ItemArray)
                End If
            Next
            p_modelState.HashTable("SecondaryDataTable") = dt_modRecsSW
        End If
    End Sub
    'this function will find a matching setdevice record in the HSS, not in the CAIRS DB
    '*ONLY* with the following conditions:
    'no bearerGUID, a portnum + status = SetDevice_populated, setmain, and setdevice in sync
    '*OR* 
    'no directory num + status = SetDevice_populated, setmain, and setdevice in sync
    'another way to look at this so that we don't miss anything: 
    '1. if we can get a sync by port num + status + setmain + setdevice in sync, then return this match for review
    '2. if we can get a sync by directory number + status + setmain + setdevice in sync, then return this match for review
    '3. if #1 and #2 fail, only return #1, second solution because we do not have a directory num and port number to match up
    'we will return a matching record (if one can be found) but we will not update the original record
    Private Sub Do_EWSD_FindPossibleMatchingSwitchRecForSetSync(ByVal p_modelState As ModelState)
        Dim sDirectoryNumber As String = CStr(p_modelState.HashTable.Item("Directory_Main"))
        Dim swGUID As System.Guid = DirectCast(p_modelState.HashTable.Item("SwitchGUID"), System.Guid)
        Dim ButtonNumber As String = CStr(p_modelState.HashTable.Item("ButtonNumber"))
        Dim PortNumber As String = CStr(p_modelState.HashTable.Item("PortName"))
        Dim setMainGuid As System.Guid = DirectCast(p_modelState.HashTable.Item("SetMainGUID"), System.Guid)
        Dim setDevice As New SwitchSync_EWSD_SetDevice
        Dim viewSWSyncSetMainNDevice_List As New View.SwitchSyncNSetDeviceList

        'we should first do a read on CAIRS.TB_SW_SWITCHSYNC_SETMAIN_DEVICE to 
        'look for a matching key and verify that there exists a key = switchGUID + directoryNumber + ButtonNum + Populated
        'This call given directy in the next line simply ensures that we already have at least one record that can be matched up
        Dim p_Not_inSync_SwSetDevice As DataTable = GetSwitchSync_EWSD_SetDevice_SwitchGUID_DirectoryNumber_ButtonNum_Status(swGUID, sDirectoryNumber, ButtonNumber, encodeEventStatus.Completed)
        If p_Not_inSync_SwSetDevice.Rows.Count = 0 Then
            ' The DataTable, SecondaryDataTable, TertiaryDataTable and PortName entries are left
            ' unset when there is nothing to match.
            p_modelState.HashTable("ReturnValue") = 0
            Exit Sub
        End If
        'os we know that in teh setdevice record there is at least one dir number, now we will get a list of setMain data objects
        p_modelState.HashTable("ReturnValue") = 1
        Dim Sync_setList As DataTable = GetSwitchSyncNSetDeviceList_SetGUID(setMainGuid)
        'make a table to return to the UI so that the set data can be displayed - this table will be the row from setlist that will be displayed
        Dim Sync_setList_ToDisplay As DataTable = Sync_setList.Clone
        Sync_setList_ToDisplay.TableName = viewSWSyncSetMainNDevice_List.ViewName
        Dim setType As Byte
        For Each row As DataRow In Sync_setList.Rows
            setType = row(viewSWSyncSetMainNDevice_List.Fn(SwitchSyncNSetDeviceList.Fields.SetType_Int))
            If setType < CType(encodeSetDeviceType.DKPort, Byte) Then 'since we found a setDevice which is not in sync we will add the seTMain record to a table so that it will be shown to the user
                Sync_setList_ToDisplay.Rows.Add(row.ItemArray)
                ' The directory number of the first set below DKPort replaces the input and is
                ' used by the re-query below. If no such set exists, the display table stays empty
                ' and the input number is kept.
                sDirectoryNumber = row(viewSWSyncSetMainNDevice_List.Fn(SwitchSyncNSetDeviceList.Fields.DirectoryNum))
                Exit For 'once a setdevice has been found which is not in sync we are ready to display, we don't want to add any other record to display, the first will suffice
            End If
        Next
        'get the setdevice inst which matches the setlist to be displayed
        Dim p_Sync_setDevicelist As DataTable
        If CByte(ButtonNumber) < CType(encodeSetDeviceType.DKPort, Byte) Then
            p_Sync_setDevicelist = p_Not_inSync_SwSetDevice
        Else
            p_Sync_setDevicelist = p_Not_inSync_SwSetDevice
            ' Re-reads with button "1" and the directory number found in the loop, instead of the
            ' caller's button.
            p_Sync_setDevicelist = GetSwitchSync_EWSD_SetDevice_SwitchGUID_DirectoryNumber_ButtonNum_Status(swGUID, sDirectoryNumber, "1", encodeEventStatus.Completed)
            If p_Sync_setDevicelist.Rows.Count = 0 Then
                p_modelState.HashTable("ReturnValue") = 0
                Exit Sub
            End If
        End If
        ' In the first branch this is the same DataTable object as p_Not_inSync_SwSetDevice, so
        ' that table is renamed too.
        p_Sync_setDevicelist.TableName = setDevice.TableName
        ' Rows(0) needs a non-empty table; the row-count checks above cover both queries.
        Dim p_Corresponding_Not_inSync_SwSetDeviceRow As DataRow = p_Sync_setDevicelist.Rows(0)
        ' This port replaces the input PortName. It picks the populated devices below and is
        ' returned to the caller.
        PortNumber = p_Corresponding_Not_inSync_SwSetDeviceRow(setDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.Port_Name))

        Dim p_SetMain_Table As DataTable = GetSwitchSync_EWSD_SetDevice_SetMain_Status(setMainGuid, encodeEventStatus.OpenForProcessing)
        Dim p_SetDevice_Table As DataTable = GetSwitchSync_EWSD_SetDevice_SwitchGUID_Port_Status(swGUID, PortNumber, encodeStatusOfSetDevice.Populated)
        Dim p_SetDevice_list As DataTable = p_SetMain_Table.Clone
        p_SetDevice_list.TableName = "MODRECS"
        Dim setName As String
        Dim setName1 As String
        Dim setType1 As Byte
        For Each p_SetMainRecord As DataRow In p_SetMain_Table.Rows
            setName = p_SetMainRecord(setDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.Port_Name))
            setType = p_SetMainRecord(setDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.SetType_int))
            For Each p_SetMainToCompare As DataRow In p_SetDevice_Table.Rows
                setName1 = p_SetMainToCompare(setDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.Port_Name))
                setType1 = p_SetMainToCompare(setDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.SetType_int))
                If setName = setName1 And setType = setType1 Then
                    p_SetDevice_list.Rows.Add(p_SetMainRecord.ItemArray)
                    p_SetDevice_list.Rows.Add(p_SetMainToCompare.ItemArray)
                End If
            Next
            ' As in the CAIRS search, set-main rows below DKPort are listed alone as well as in
            ' any matched pair.
            If setType < CType(encodeSetDeviceType.DKPort, Byte) Then
                p_SetDevice_list.Rows.Add(p_SetMainRecord.ItemArray)
            End If
        Next
        p_modelState.HashTable("DataTable") = Sync_setList_ToDisplay
        p_modelState.HashTable("SecondaryDataTable") = p_Sync_setDevicelist 'this table will be shown on the button indicated by the record at row 0 in the table
        p_modelState.HashTable("TertiaryDataTable") = p_SetDevice_list 'this table will show the setdevice and the setMain which has been changed
        p_modelState.HashTable("PortName") = PortNumber 'associate this setmain record with a physical port since it can not be determined with HSS
    End Sub

    Private Sub Do_EWSD_LoadHuntGroup_OutOfSync(ByVal p_modelState As ModelState)
        Dim displayBuilderHelper As New DisplayBuilderHelper
        Dim sGUID As Guid = DirectCast(p_modelState.HashTable.Item("GUID"), Guid)
        Dim additionalWhereClause As String
        Dim groupWhere As Search.Group
        Dim basicDAO As DAOBase
        Dim result As DataSet


        groupWhere = New Search.Group(Unique.Utilities.Search.SearchOperator.AND)
        groupWhere.AddItemToSearch(New Search.Item(SwitchSync_EWSD_KeyFeature.Fields.SwitchGUID.ToString, "=", sGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
        Dim subGroup As New Search.Group(Unique.Utilities.Search.SearchOperator.OR)
        subGroup.AddItemToSearch(New Search.Item(SwitchSync_EWSD_Port.Fields.DataSame.ToString, "=", "False", DbType.Boolean, "", SimpleSqlFunctionType.None))
        ' A NULL InSync counts as out of sync, so a hunt group with no sync state shows here and
        ' not in the in-sync list.
        subGroup.AddItemToSearch(New Search.Item(SwitchSync_EWSD_Port.Fields.DataSame.ToString, " IS ", DBNull.Value, DbType.Boolean, "", SimpleSqlFunctionType.None))
        groupWhere.AddGroupToSearch(subGroup)
        ' OrgName then OrgNum is the default order. DoList_OrderByClause gets the model state and
        ' returns the clause actually used.
        additionalWhereClause = " ORDER BY " & SwitchSync_EWSD_HuntGroup.Fields.OrgName.ToString
        additionalWhereClause &= ", " & SwitchSync_EWSD_HuntGroup.Fields.OrgNum.ToString
        basicDAO = New DAOBase(Nothing)
        additionalWhereClause = basicDAO.DoList_OrderByClause(p_modelState, additionalWhereClause)
        result = displayBuilderHelper.BuildDisplayDataByUserPrivileges("SwitchSync.List.HUNTGROUPSYNC", m_UserPrivs, groupWhere, additionalWhereClause, Nothing, Nothing, p_modelState, Nothing, Nothing)
        p_modelState.HashTable("DataSet") = result
    End Sub
    Private Sub Do_EWSD_LoadHuntGroup_InSync(ByVal p_modelState As ModelState)
        Dim displayBuilderHelper As New DisplayBuilderHelper
        Dim sGUID As Guid = DirectCast(p_modelState.HashTable.Item("GUID"), Guid)

        Dim additionalWhereClause As String
        Dim groupWhere As Search.Group
        Dim basicDAO As DAOBase
        Dim result As DataSet

        groupWhere = New Search.Group(Unique.Utilities.Search.SearchOperator.AND)
        groupWhere.AddItemToSearch(New Search.Item(SwitchSync_EWSD_KeyFeature.Fields.SwitchGUID.ToString, "=", sGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
        ' Only an explicit True qualifies; rows with NULL InSync are left to the out-of-sync list.
        groupWhere.AddItemToSearch(New Search.Item(SwitchSync_EWSD_KeyFeature.Fields.DataSame.ToString, "=", "True", DbType.Boolean, "", SimpleSqlFunctionType.None))
        additionalWhereClause = " ORDER BY " & SwitchSync_EWSD_HuntGroup.Fields.OrgName.ToString
        additionalWhereClause &= ", " & SwitchSync_EWSD_HuntGroup.Fields.OrgNum.ToString
        basicDAO = New DAOBase(Nothing)
        additionalWhereClause = basicDAO.DoList_OrderByClause(p_modelState, additionalWhereClause)
        result = displayBuilderHelper.BuildDisplayDataByUserPrivileges("SwitchSync.List.HUNTGROUPSYNC", m_UserPrivs, groupWhere, additionalWhereClause, Nothing, Nothing, p_modelState, Nothing, Nothing)
        p_modelState.HashTable("DataSet") = result
    End Sub


    Friend Sub Do_EWSD_PerformHuntGroupSync(modState As ModelState, userPrivileges As Privileges)
        ' The privileges stay stored on this instance after the call and are used by later list
        ' loads on the same object.
        Me.m_UserPrivs = userPrivileges
        Me.Do_EWSD_PerformHuntGroupSync(modState)
    End Sub
    Private Sub Do_EWSD_PerformHuntGroupSync(ByVal p_modelState As ModelState)
        Me.m_SwitchGUID = DirectCast(p_modelState.HashTable.Item("SwitchGUID"), Guid)
        ' SwitchGUID must be read before Clear, which empties the whole model state; the sync call
        ' below receives the cleared table and can only reach the switch through m_SwitchGUID.
        p_modelState.HashTable.Clear()
        ' The sync runs before Add, on the empty table, so it must not add "OutofSyncCount" itself
        ' or Hashtable.Add will throw on the duplicate key.
        p_modelState.HashTable.Add("OutofSyncCount", Do_EWSD_Sync_PerformHuntGroupSync(p_modelState))

    End Sub

#End Region

#Region "Set sync status codes"
    ''' <summary>
    ''' Status of a SwitchSync_EWSD_SetDevice row in the set sync review. The Status column also
    ''' holds the comparison results (DataSync.SwitchDataStatus, 0 to 7); no stored value is shown
    ''' for these, so they take the next values that enum does not use.
    ''' </summary>
    Private Enum encodeEventStatus As Byte
        OpenForProcessing = 8
        Completed = 9
    End Enum

    ''' <summary>A set device row whose port is filled from the switch (same Status column).</summary>
    Private Enum encodeStatusOfSetDevice As Byte
        Populated = 10
    End Enum

    ''' <summary>
    ''' SetType_int holds Set_Category codes (SetType.CategoryType, 0 to 21). DKPort, the port-level
    ''' device, takes the next free code, so every stored category counts as a set below it.
    ''' </summary>
    Private Enum encodeSetDeviceType As Byte
        DKPort = 22
    End Enum
#End Region

End Class
