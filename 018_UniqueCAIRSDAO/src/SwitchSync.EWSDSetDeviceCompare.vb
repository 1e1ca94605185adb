' Compares the set-device configuration read from an EWSD switch dump with the CAIRS records for
' the same switch, and stores one result row per record in the set-device sync table. The single
' method first loads the switch type, the CAIRS list and the switch dump. It narrows both sides by
' the search text and by the ports that search hits, and calls
' DeleteAllSwitchSync_EWSD_SetDevice_SwitchGUID before building new rows. A first pass records
' CAIRS rows that have no switch row with the same port, number and STN. A second pass walks every
' switch row, looks for its CAIRS partner and marks it as matched, mismatched or switch-only.
' Progress text goes to the sync log keyed by m_RequestID, and the method returns the count of
' rows that are not a full match.
Imports Unique.CAIRS.DAO
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.DataSync
Imports Unique.CAIRS.Common.SyncUpdates
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.View
Imports CUtil = Unique.Utilities.ConvHelper
Imports System.DirectoryServices

Namespace Global.Unique.CAIRS.DAO
Partial Public Class SwitchSync
    Implements IDAOHandler

    ''' <summary>
    ''' Returns how many result rows are not a full match: CAIRS-only rows, switch-only rows, and
    ''' key-matched rows whose fields or features differ. It reads SearchText from
    ''' p_modelState.HashTable and writes ErrorMsg there on failure. It uses the m_SwitchGUID and
    ''' m_RequestID fields, so both must be set before the call.
    ''' </summary>
    Private Function Do_EWSD_PerformSetDeviceSync_CompareTables(ByVal p_modelState As ModelState) As Long
        Try
            Dim l_Equipment_No As String
            Dim l_Card_Type As Byte
            Dim l_Ext_Name As String = ""
            Dim l_Floor_GUID As Guid
            Dim l_Floor_Name_difference As Guid
            Dim l_Set_Name As String = ""
            Dim l_STN As Byte
            Dim l_CallAppNum As Byte
            Dim l_Features As String
            Dim l_LCC As Guid
            Dim l_DataLCC As Guid
            Dim l_OFCV As Guid
            Dim l_Port_Type As Guid
            Dim l_MAC_GUID As Guid
            Dim l_MAC_GUID_difference As Guid
            Dim l_FKM As String
            Dim l_PickupGroup As String
            Dim l_Intercom As String
            Dim l_CXGRP As String
            Dim l_RAX As Integer
            Dim l_Ring_Type As String
            Dim l_Switch_Port_Name As String = ""
            Dim l_Switch_Set_Name As String = ""
            Dim l_SWU As Byte
            Dim l_Switch_CallAppNum As Byte
            Dim l_Switch_RAX As Integer

            Dim l_STN_TN_Port_GUID_Found As Boolean
            Dim l_FKM_KYSTBL_Found As Boolean
            Dim l_subset_type_Compare_Result As Boolean
            Dim l_FKM_COMPARE_LCC_DLLCC As Boolean
            Dim l_Callappnum_Compare_Result As Boolean
            Dim l_FKM_Compare_Result As Boolean
            Dim l_CXGRP_Compare_Result As Boolean
            Dim l_KeySet_Status_Compare_Result As Boolean
            Dim l_CXGRP_Status_Compare_Result As Boolean
            Dim l_RAX_SPECL3_Compare_Result As Boolean
            Dim l_RING_STNGRP_Compare_Result As Boolean
            Dim l_SetName_STN_Compare_Result As Boolean
            Dim l_Comment As String
            Dim CairsData_Status As SwitchDataStatus
            Dim l_Unmatched_Records As Long = 0
            Dim l_SearchText As String

            Dim l_Chanel_Options As Byte
            ' Only ever assigned 0, and a Byte starts at 0, so every record built here passes 0 as
            ' its channel options value.
            Dim l_Record_Chanel_Options As Byte
            ' Nothing resets this between rows. A row whose card type is neither 0 nor 1 therefore
            ' keeps the equipped flag of the row handled before it.
            Dim l_Equipped As Boolean

            ' Row counter shown in the progress messages. The second pass resets it to 0 so both
            ' passes count from 1.
            Dim CairsData_ID As Integer = 0
            ' Shared by both passes, so the sync log is updated at most once per 30 seconds across
            ' the whole comparison, not once per pass.
            Dim Sync_Timer As Date = Now()
            ' Any value other than "X" turns on the port-based widening of both data sets below.
            ' "X" skips it.
            l_SearchText = p_modelState.HashTable.Item("SearchText")
            Dim lData_SwitchReports_EWSD_SetDevice As New SwitchReports_EWSD_SetDevice()
            Dim lWhatYouSeeData_Switch As New Common.Schema.Switch

            Dim lData_Switch As DataTable = GetSwitch_GUID(m_SwitchGUID)
            Dim l_Switch_Type As Byte
            ' The switch type is needed to load the dump. When the switch row is missing, ErrorMsg
            ' is set and the exception goes to the UniqueException handler at the end, which
            ' stores the message again and wraps the exception.
            If lData_Switch.Rows.Count > 0 Then
                Dim drSwitch As DataRow = lData_Switch.Rows(0)
                l_Switch_Type = CType(drSwitch.Item(lWhatYouSeeData_Switch.Fn(Common.Schema.Switch.Fields.Switch_Type, False)), Byte)
            Else
                p_modelState.HashTable.Item("ErrorMsg") = "Switch not found."
                Throw New UniqueException("Switch not found.")
            End If
            l_Chanel_Options = 102
            UpdateSyncDetails_SyncStatus_SwitchSyncLog(m_RequestID, "5% done. Compiling Cairs data for comparison")

            ' CAIRS rows for the whole switch. They are filtered further below and cleared once
            ' the filtered copy exists.
            Dim dtSwitchSyncNSetDeviceList_Switch As DataTable = GetSwitchSyncNSetDeviceList_Switch(m_SwitchGUID)
            UpdateSyncDetails_SyncStatus_SwitchSyncLog(m_RequestID, "10% done. Compiling Switch data for comparison. This step could take a while for switch data to be pased out")

            ' Loads the raw switch dump using the switch type read above and the fixed channel
            ' option value.
            Dim dtSwitchDumpData As DataTable = GetSwitchDumpData(m_SwitchGUID, l_Switch_Type, l_Chanel_Options)
            UpdateSyncDetails_SyncStatus_SwitchSyncLog(m_RequestID, "14% done. Filtering Switch data for comparison. This step could take a while for switch data to be pased out")

            ' First narrowing of the switch rows by the search text. The Number and STN column
            ' names of the report schema are passed in so the helper knows which columns to test.
            Dim dtSwitchData As DataTable = Do_PerformSetDeviceSync_CompareTables_FilterNumbers(dtSwitchDumpData, l_SearchText, lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.Number, False), lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.STN, False))

            Dim l_SwPortsList As New List(Of String)
            If l_SearchText <> "X" Then
                UpdateSyncDetails_SyncStatus_SwitchSyncLog(m_RequestID, "16% done. Filtering Switch data for comparison. This step could take a while for switch data to be pased out")

                ' Collects the port of every switch row the search hit. Empty port names are
                ' skipped, so they never cause every port-less dump row to be pulled in.
                For Each drSwitchPorts As DataRow In dtSwitchData.Rows
                    Dim l_Switch_PortName As String = CStr(drSwitchPorts.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.Port, False)))
                    If "" <> l_Switch_PortName Then
                        l_SwPortsList.Add(l_Switch_PortName)
                    End If
                Next
                ' When the search hit at least one port, the switch set is rebuilt. Example: a
                ' number found on port P1 brings in every dump row on P1, such as other STN
                ' entries on that port. FilterNumbersNOPorts must run before dtSwitchData is
                ' replaced, because it reads the number-filtered set.
                If l_SwPortsList.Count > 0 Then
                    UpdateSyncDetails_SyncStatus_SwitchSyncLog(m_RequestID, "18% done. Filtering Switch data for comparison. This step could take a while for switch data to be pased out")
                    Dim dtSwitchDataNumber As DataTable = Do_PerformSetDeviceSync_CompareTables_FilterNumbersNOPorts(dtSwitchData, l_SearchText, lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.Number, False), lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.STN, False), lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.Port, False))
                    dtSwitchData = Do_PerformSetDeviceSync_CompareTables_FilterPorts(dtSwitchDumpData, l_SwPortsList, lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.Port, False))
                    ' Merging adds the number-filtered rows to the port rows, so rows found only
                    ' by number are kept as well.
                    dtSwitchData.Merge(dtSwitchDataNumber)
                End If
                ' The full dump is not read after this point, so its rows are dropped here.
                dtSwitchDumpData.Clear()
            End If
            UpdateSyncDetails_SyncStatus_SwitchSyncLog(m_RequestID, "20% done. Compiling Switch data for comparison. This step could take a while for switch data to be pased out")

            Dim lView_SwitchSyncNSetDeviceList As New SwitchSyncNSetDeviceList

            ' Runs before the Nothing check, so the sync rows left by an earlier run are removed
            ' even when this run compares nothing.
            DeleteAllSwitchSync_EWSD_SetDevice_SwitchGUID()
            ' When there is no switch data, the method returns 0 without writing any result rows.
            If dtSwitchData Is Nothing Then Return 0

            ' Every result row from both passes goes into this table. Nothing is written to the
            ' database until the single UpdateSwitchSyncSetDeviceTable call at the end.
            Dim dtSwitchSyncData_SetDevice_Blank As DataTable = GetSwitchSyncDataSetDevice_Blank()

            Dim lData_SwitchSyncData_SetDevice As New SwitchSync_EWSD_SetDevice()
            UpdateSyncDetails_SyncStatus_SwitchSyncLog(m_RequestID, "23% done. Cleaning Cairs data for comparison")

            Dim dtSwitchSyncNSetDeviceList_Filtered As DataTable
            Dim dtSwitchSyncNSetDeviceList_Switch_TN_Port As DataTable
            ' The CAIRS side is narrowed to mirror the switch side. With no switch ports, it is
            ' filtered by number only. Otherwise it is filtered by the same port list plus the
            ' number-and-port match, so both passes compare like-for-like sets.
            If l_SwPortsList.Count = 0 Then
                If l_SearchText <> "X" Then
                    ' The port list passed here is empty, so only the search text drives this
                    ' filter.
                    dtSwitchSyncNSetDeviceList_Switch_TN_Port = Do_EWSD_PerformSetDeviceSync_CompareTables_FilterCairsNumberAndPort(dtSwitchSyncNSetDeviceList_Switch, l_SearchText, l_SwPortsList)
                    dtSwitchSyncNSetDeviceList_Filtered = Do_PerformSetDeviceSync_CompareTables_CleanCairsData(p_modelState, dtSwitchSyncNSetDeviceList_Switch_TN_Port, 1)
                    dtSwitchSyncNSetDeviceList_Switch_TN_Port.Clear()
                Else
                    Dim dtSwitchSyncNSetDeviceList_Switch_CairsData As DataTable
                    ' With search text "X", all CAIRS rows for the switch are cleaned first and
                    ' then filtered on Value_Extension_Number. An empty STN column name is passed
                    ' because the CAIRS view is filtered by extension only.
                    dtSwitchSyncNSetDeviceList_Switch_CairsData = Do_PerformSetDeviceSync_CompareTables_CleanCairsData(p_modelState, dtSwitchSyncNSetDeviceList_Switch, 1)
                    dtSwitchSyncNSetDeviceList_Filtered = Do_PerformSetDeviceSync_CompareTables_FilterNumbers(dtSwitchSyncNSetDeviceList_Switch_CairsData, l_SearchText, SwitchSyncNSetDeviceList.Fields.Value_Extension_Number.ToString(), "")
                End If

            Else
                Dim dtSwitchSyncNSetDeviceList_Switch_Port As DataTable
                ' CAIRS rows whose Switch_TName is one of the hit ports, merged with the rows the
                ' number-and-port filter returns, then cleaned as one set.
                dtSwitchSyncNSetDeviceList_Switch_Port = Do_PerformSetDeviceSync_CompareTables_FilterPorts(dtSwitchSyncNSetDeviceList_Switch, l_SwPortsList, SwitchSyncNSetDeviceList.Fields.Switch_TName.ToString())
                dtSwitchSyncNSetDeviceList_Switch_TN_Port = Do_EWSD_PerformSetDeviceSync_CompareTables_FilterCairsNumberAndPort(dtSwitchSyncNSetDeviceList_Switch, l_SearchText, l_SwPortsList)
                dtSwitchSyncNSetDeviceList_Switch_Port.Merge(dtSwitchSyncNSetDeviceList_Switch_TN_Port)
                dtSwitchSyncNSetDeviceList_Filtered = Do_PerformSetDeviceSync_CompareTables_CleanCairsData(p_modelState, dtSwitchSyncNSetDeviceList_Switch_Port, 1)
                dtSwitchSyncNSetDeviceList_Switch_Port.Clear()
                dtSwitchSyncNSetDeviceList_Switch_TN_Port.Clear()
            End If
            ' The unfiltered CAIRS list is no longer needed once the filtered table exists.
            dtSwitchSyncNSetDeviceList_Switch.Clear()
            UpdateSyncDetails_SyncStatus_SwitchSyncLog(m_RequestID, "25% done. Filtering Cairs data for comparison")

            ' First pass: one CAIRS-only result row for each CAIRS record with no switch row of
            ' the same port, number and STN. Matched CAIRS records produce no row here; the second
            ' pass records them from the switch side, so no record appears twice.
            If dtSwitchSyncNSetDeviceList_Filtered.Rows.Count > 0 Then
                For Each lrow_dtSwitchSyncNSetDeviceList_Switch As DataRow In dtSwitchSyncNSetDeviceList_Filtered.Rows
                    CairsData_ID = CairsData_ID + 1
                    If Now > Sync_Timer.AddSeconds(30) Then
                        Sync_Timer = Now()
                        UpdateSyncDetails_SyncStatus_SwitchSyncLog(m_RequestID, "30-49% done. Comparing Cairs data: " & CairsData_ID & " out of " & dtSwitchSyncNSetDeviceList_Filtered.Rows.Count)
                    End If
                    ' Key fields are trimmed so that padding from either source does not break the
                    ' string equality tests below.
                    l_Equipment_No = Trim(CStr(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Switch_TName))))
                    l_Card_Type = CType(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Port_Type_Order)), Byte)
                    l_Ext_Name = Trim(CStr(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_Extension_Number))))
                    l_Floor_GUID = CType(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_Floor_GUID)), Guid)
                    l_Floor_Name_difference = CType(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Floor_Name)), Guid)
                    l_STN = CType(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_STN)), Byte)
                    l_Set_Name = Trim(StringManip.ObjectToCStr(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_Set_Name))))
                    ' Card type order 0 means not equipped and 1 means equipped. Any other value
                    ' leaves l_Equipped as the previous row set it.
                    If l_Card_Type = 0 Then
                        l_Equipped = False
                    ElseIf l_Card_Type = 1 Then
                        l_Equipped = True
                        l_Record_Chanel_Options = 0
                    End If

                    ' TryByte and TryInteger fall back to 0 when the cell cannot be converted, so
                    ' a missing call appearance number or RAX compares as 0.
                    l_CallAppNum = ConvHelper.TryByte(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_CallAppNum)), CByte(0))
                    l_Features = Trim(StringManip.ObjectToCStr(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_Features))))
                    l_LCC = GuidHelper.ObjectToGuid(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Switch_LCC)))
                    l_DataLCC = GuidHelper.ObjectToGuid(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Switch_DataLcc)))
                    l_OFCV = GuidHelper.ObjectToGuid(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Port_OFCV)))
                    l_Port_Type = GuidHelper.ObjectToGuid(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Port_Type_GUID)))
                    l_MAC_GUID = GuidHelper.ObjectToGuid(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Switch_MAC_GUID)))
                    l_MAC_GUID_difference = GuidHelper.ObjectToGuid(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_MAC_GUID)))
                    l_FKM = Trim(StringManip.ObjectToCStr(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_FKM))))
                    l_PickupGroup = Trim(StringManip.ObjectToCStr(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_Pickup_Group))))
                    l_Intercom = Trim(StringManip.ObjectToCStr(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_Intercom))))
                    l_CXGRP = Trim(StringManip.ObjectToCStr(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.CXGRP))))
                    l_RAX = ConvHelper.TryInteger(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_RAX)), 0)
                    l_Ring_Type = Trim(StringManip.ObjectToCStr(lrow_dtSwitchSyncNSetDeviceList_Switch(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Ring_Type))))

                    ' An empty switch set sends every CAIRS row to the CAIRS-only branch below.
                    If dtSwitchData.Rows.Count > 0 Then
                        l_STN_TN_Port_GUID_Found = False
                        ' DataTable.Select filter on port and number. Single quotes are doubled so
                        ' a value like O'Neil becomes 'O''Neil' and does not end the literal
                        ' early.
                        Dim l_SearchString As String = "[" & lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.Port, False) & "]= '" & l_Equipment_No.ToString.Replace("'", "''") & "'"
                        l_SearchString = l_SearchString & " and [" & lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.Number, False) & "]= '" & l_Ext_Name.ToString.Replace("'", "''") & "'"
                        Dim dtr_SearchString As DataRow() = dtSwitchData.Select(l_SearchString)
                        If dtr_SearchString.Length > 0 Then
                            For Each lrow_dtSwitchData As DataRow In dtr_SearchString
                                ' A blank STN cell reads as 0. A DBNull cell skips the assignment,
                                ' so l_SWU keeps whatever value it held before.
                                If Not lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.STN, False)) Is System.DBNull.Value Then
                                    If Trim(CStr(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.STN, False)))) = "" Then
                                        l_SWU = 0
                                    Else
                                        l_SWU = CType(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.STN, False)), Byte)
                                    End If
                                End If

                                ' Port and number already match through the Select, so the STN
                                ' decides the match. Example: CAIRS STN 1 with switch rows of STN
                                ' 0 and 1 on the same key is found on the second row.
                                If l_STN = l_SWU Then
                                    l_STN_TN_Port_GUID_Found = True
                                    Exit For
                                End If

                            Next
                        End If

                        If l_STN_TN_Port_GUID_Found = False Then
                            Dim dtr_NewRecord = dtSwitchSyncData_SetDevice_Blank.NewRow()
                            ' An STN below 2 records the full CAIRS values. An STN of 2 or more
                            ' keeps only the key, set name, call appearance, pickup group and ring
                            ' type, and blanks the rest to "", Guid.Empty or 0 with equipped
                            ' False.
                            If l_STN < 2 Then
                                Do_EWSD_PerformSetDeviceSync_CompareTables_NewRecord(dtr_NewRecord, l_Equipment_No, l_Card_Type, l_Ext_Name, l_Floor_GUID, l_Floor_Name_difference, l_Set_Name, l_STN, l_CallAppNum, l_Features, l_LCC, l_DataLCC, l_OFCV, l_Port_Type, l_MAC_GUID, l_MAC_GUID_difference, l_FKM, l_PickupGroup, l_Intercom, l_CXGRP, l_RAX, l_Ring_Type, l_Record_Chanel_Options, SwitchDataStatus.Exist_In_Cairs_Only, True, True, l_Equipped)
                            Else
                                Do_EWSD_PerformSetDeviceSync_CompareTables_NewRecord(dtr_NewRecord, l_Equipment_No, l_Card_Type, l_Ext_Name, l_Floor_GUID, l_Floor_Name_difference, l_Set_Name, l_STN, l_CallAppNum, "", Guid.Empty, Guid.Empty, Guid.Empty, Guid.Empty, Guid.Empty, Guid.Empty, "", l_PickupGroup, "", "", 0, l_Ring_Type, 0, SwitchDataStatus.Exist_In_Cairs_Only, True, False, False)
                            End If
                            dtr_NewRecord.Item(lData_SwitchSyncData_SetDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.Notes, False)) = "Entire record does not exist in Switch"
                            dtSwitchSyncData_SetDevice_Blank.Rows.Add(dtr_NewRecord)
                            l_Unmatched_Records = l_Unmatched_Records + 1
                        End If

                    Else

                        ' No switch rows at all, so the record is reported as existing only in
                        ' CAIRS, with the same STN-based field selection as above.
                        Dim dtr_NewRecord = dtSwitchSyncData_SetDevice_Blank.NewRow()
                        If l_STN < 2 Then
                            Do_EWSD_PerformSetDeviceSync_CompareTables_NewRecord(dtr_NewRecord, l_Equipment_No, l_Card_Type, l_Ext_Name, l_Floor_GUID, l_Floor_Name_difference, l_Set_Name, l_STN, l_CallAppNum, l_Features, l_LCC, l_DataLCC, l_OFCV, l_Port_Type, l_MAC_GUID, l_MAC_GUID_difference, l_FKM, l_PickupGroup, l_Intercom, l_CXGRP, l_RAX, l_Ring_Type, l_Record_Chanel_Options, SwitchDataStatus.Exist_In_Cairs_Only, True, True, l_Equipped)
                        Else
                            Do_EWSD_PerformSetDeviceSync_CompareTables_NewRecord(dtr_NewRecord, l_Equipment_No, l_Card_Type, l_Ext_Name, l_Floor_GUID, l_Floor_Name_difference, l_Set_Name, l_STN, l_CallAppNum, "", Guid.Empty, Guid.Empty, Guid.Empty, Guid.Empty, Guid.Empty, Guid.Empty, "", l_PickupGroup, "", "", 0, l_Ring_Type, 0, SwitchDataStatus.Exist_In_Cairs_Only, True, False, False)
                        End If
                        dtr_NewRecord.Item(lData_SwitchSyncData_SetDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.Notes, False)) = "Entire record does not exist in Switch"
                        dtSwitchSyncData_SetDevice_Blank.Rows.Add(dtr_NewRecord)
                        l_Unmatched_Records = l_Unmatched_Records + 1
                    End If

                Next
            End If

            Dim l_PortsBySwitch As New PortsBySwitch
            ' Second pass: each switch row is classified against the filtered CAIRS rows as
            ' Data_Match, Data_MissMatch or Exist_In_Switch_Only.
            If dtSwitchData.Rows.Count > 0 Then
                CairsData_ID = 0
                For Each lrow_dtSwitchData As DataRow In dtSwitchData.Rows
                    CairsData_ID = CairsData_ID + 1
                    If Now > Sync_Timer.AddSeconds(30) Then
                        Sync_Timer = Now()
                        UpdateSyncDetails_SyncStatus_SwitchSyncLog(m_RequestID, "50-89% done. Comparing switch data: " & CairsData_ID & " out of " & dtSwitchData.Rows.Count)
                    End If
                    Dim l_Switch_TN As String = Trim(CStr(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.Port, False))))
                    l_Switch_Port_Name = Trim(CStr(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.Number, False))))
                    l_Switch_Set_Name = Trim(CStr(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.Set_Name, False))))
                    ' A database lookup per switch row gives the card type order of that port in
                    ' CAIRS. A port unknown to CAIRS gets 255, which is treated as not equipped
                    ' below.
                    Dim dtPortBySwitch As DataTable = GetPortsBySwitch_SwitchGUID_portName(m_SwitchGUID, l_Switch_TN)
                    Dim l_CardTypeOrder As Byte
                    If dtPortBySwitch.Rows.Count > 0 Then
                        l_CardTypeOrder = CType(dtPortBySwitch.Rows(0).Item(l_PortsBySwitch.Fn(PortsBySwitch.Fields.Port_Type_Order)), Byte)
                    Else
                        l_CardTypeOrder = 255
                    End If

                    ' Same STN reading as in the first pass: blank gives 0, and DBNull leaves the
                    ' previous value in l_SWU.
                    If Not lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.STN, False)) Is System.DBNull.Value Then
                        If Trim(CStr(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.STN, False)))) = "" Then
                            l_SWU = 0
                        Else
                            l_SWU = CType(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.STN, False)), Byte)
                        End If
                    End If

                    ' A blank call appearance number reads as 0. DBNull keeps the previous row's
                    ' value.
                    If Not lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.CallAppearanceNumber, False)) Is System.DBNull.Value Then
                        If Trim(CStr(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.CallAppearanceNumber, False)))) = "" Then
                            l_Switch_CallAppNum = 0
                        Else
                            l_Switch_CallAppNum = CType(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.CallAppearanceNumber, False)), Byte)
                        End If
                    End If

                    Dim l_Switch_Features As String = Trim(StringManip.ObjectToCStr(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.Features, False))))
                    Dim l_Switch_LCC As Guid = GuidHelper.ObjectToGuid(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.LineClassCodeGUID, False)))
                    Dim l_Switch_DataLCC As Guid = GuidHelper.ObjectToGuid(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.DataLineClassCodeGUID, False)))
                    Dim l_Switch_OFCV As Guid = GuidHelper.ObjectToGuid(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.OFCV, False)))
                    Dim l_Switch_Port_Type As Guid = GuidHelper.ObjectToGuid(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.Port_Type, False)))
                    Dim l_Switch_MAC_GUID As Guid = GuidHelper.ObjectToGuid(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.MAC_GUID, False)))
                    Dim l_Switch_MAC_GUID_difference As Guid = GuidHelper.ObjectToGuid(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.MAC_GUID_Difference, False)))
                    Dim l_Switch_FKM As String = Trim(StringManip.ObjectToCStr(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.FeatureKeyMap, False))))
                    Dim l_Switch_PickupGroup As String = Trim(StringManip.ObjectToCStr(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.CallPickUpGroup, False))))
                    Dim l_Switch_Intercom As String = Trim(StringManip.ObjectToCStr(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.IntercomGroup, False))))

                    ' A non-empty switch intercom string is rebuilt by the reorder helper before
                    ' it is compared as a plain string with the CAIRS intercom value.
                    If l_Switch_Intercom <> "" Then
                        l_Switch_Intercom = Do_PerformSetDeviceSync_CompareTables_ReorderIntercoms(l_Switch_Intercom)
                    End If
                    Dim l_Switch_CXGRP As String = Trim(StringManip.ObjectToCStr(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.CXGRP, False))))

                    ' A blank RAX reads as 0 and DBNull keeps the previous value. A non-numeric
                    ' value makes Integer.Parse throw, which ends the whole comparison through the
                    ' general Exception handler.
                    If Not lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.RAX, False)) Is System.DBNull.Value Then
                        If Trim(CStr(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.RAX, False)))) = "" Then
                            l_Switch_RAX = 0
                        Else
                            l_Switch_RAX = Integer.Parse(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.RAX, False)).ToString())
                        End If
                    End If
                    Dim l_Switch_Ring_Type As String = Trim(StringManip.ObjectToCStr(lrow_dtSwitchData.Item(lData_SwitchReports_EWSD_SetDevice.Fn(SwitchReports_EWSD_SetDevice.Fields.RingType, False))))

                    If l_CardTypeOrder = 0 Then
                        l_Equipped = False
                    ElseIf l_CardTypeOrder = 1 Then
                        l_Equipped = True
                        l_Record_Chanel_Options = 0
                    ElseIf l_CardTypeOrder = 255 Then
                        l_Equipped = False
                    End If

                    ' The flags and comment are reset for each switch row, so results never leak
                    ' from one switch row into the next.
                    If dtSwitchSyncNSetDeviceList_Filtered.Rows.Count > 0 Then
                        l_STN_TN_Port_GUID_Found = False
                        l_FKM_KYSTBL_Found = False
                        l_subset_type_Compare_Result = False
                        l_Comment = ""

                        ' Linear scan of all filtered CAIRS rows for each switch row. The loop
                        ' stops at the first row whose port, number and STN equal the switch
                        ' row's.
                        For Each lrow_Cairs As DataRow In dtSwitchSyncNSetDeviceList_Filtered.Rows
                            l_Equipment_No = Trim(CStr(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Switch_TName))))
                            l_Card_Type = CType(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Port_Type_Order)), Byte)
                            l_Ext_Name = Trim(CStr(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_Extension_Number))))
                            l_Floor_GUID = CType(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_Floor_GUID)), Guid)
                            l_Floor_Name_difference = CType(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Floor_Name)), Guid)
                            l_STN = CType(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_STN)), Byte)
                            l_Set_Name = Trim(StringManip.ObjectToCStr(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_Set_Name))))

                            If l_Equipment_No = l_Switch_TN And l_Ext_Name = l_Switch_Port_Name And l_STN = l_SWU Then
                                ' Both keys are empty here, so the row counts as matched without
                                ' any field comparison. l_subset_type_Compare_Result stays False,
                                ' which later blanks the floor GUID.
                                If l_Equipment_No = "" Then
                                    l_FKM_KYSTBL_Found = True
                                Else
                                    l_CallAppNum = ConvHelper.TryByte(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_CallAppNum)), CByte(0))
                                    l_Features = Trim(StringManip.ObjectToCStr(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_Features))))
                                    l_LCC = GuidHelper.ObjectToGuid(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Switch_LCC)))
                                    l_DataLCC = GuidHelper.ObjectToGuid(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Switch_DataLcc)))
                                    l_FKM = Trim(StringManip.ObjectToCStr(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_FKM))))
                                    l_PickupGroup = Trim(StringManip.ObjectToCStr(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_Pickup_Group))))
                                    l_Intercom = Trim(StringManip.ObjectToCStr(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_Intercom))))
                                    l_CXGRP = Trim(StringManip.ObjectToCStr(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.CXGRP))))
                                    l_RAX = ConvHelper.TryInteger(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Value_RAX)), 0)
                                    l_Ring_Type = Trim(StringManip.ObjectToCStr(lrow_Cairs(lView_SwitchSyncNSetDeviceList.Fn(SwitchSyncNSetDeviceList.Fields.Ring_Type))))
                                    ' Each of the ten checks that follows overwrites l_Comment
                                    ' when it fails, so only the last failing check's text
                                    ' survives. Example: if both LCC and Ring Type differ, the
                                    ' note reads "Ring Type different".
                                    If l_Card_Type = l_CardTypeOrder Then
                                        l_subset_type_Compare_Result = True
                                    Else
                                        l_subset_type_Compare_Result = False
                                        l_Comment = "card type different"
                                    End If
                                    l_FKM_COMPARE_LCC_DLLCC = False
                                    If l_LCC = l_Switch_LCC AndAlso l_DataLCC = l_Switch_DataLCC Then
                                        l_FKM_COMPARE_LCC_DLLCC = True
                                    Else
                                        l_FKM_COMPARE_LCC_DLLCC = False
                                        l_Comment = "LCC or DataLCC different"
                                    End If
                                    l_Callappnum_Compare_Result = False
                                    If l_CallAppNum = l_Switch_CallAppNum Then
                                        l_Callappnum_Compare_Result = True
                                    Else
                                        l_Callappnum_Compare_Result = False
                                        l_Comment = "Call Appearance Number different"
                                    End If
                                    l_FKM_Compare_Result = False
                                    If l_FKM = l_Switch_FKM Then
                                        l_FKM_Compare_Result = True
                                    Else
                                        l_FKM_Compare_Result = False
                                        l_Comment = "FKM different"
                                    End If
                                    l_CXGRP_Compare_Result = False
                                    If l_PickupGroup = l_Switch_PickupGroup Then
                                        l_CXGRP_Compare_Result = True
                                    Else
                                        l_CXGRP_Compare_Result = False
                                        l_Comment = "Call Pick Up Group different"
                                    End If
                                    l_KeySet_Status_Compare_Result = False
                                    If l_Intercom = l_Switch_Intercom Then
                                        l_KeySet_Status_Compare_Result = True
                                    Else
                                        l_KeySet_Status_Compare_Result = False
                                        l_Comment = "Intercom different"
                                    End If
                                    l_CXGRP_Status_Compare_Result = False
                                    If l_CXGRP = l_Switch_CXGRP Then
                                        l_CXGRP_Status_Compare_Result = True
                                    Else
                                        l_CXGRP_Status_Compare_Result = False
                                        l_Comment = "CXGRP different"
                                    End If
                                    l_RAX_SPECL3_Compare_Result = False
                                    If l_RAX = l_Switch_RAX Then
                                        l_RAX_SPECL3_Compare_Result = True
                                    Else
                                        l_RAX_SPECL3_Compare_Result = False
                                        l_Comment = "RAX different"
                                    End If
                                    l_RING_STNGRP_Compare_Result = False
                                    If l_Ring_Type = l_Switch_Ring_Type Then
                                        l_RING_STNGRP_Compare_Result = True
                                    Else
                                        l_RING_STNGRP_Compare_Result = False
                                        l_Comment = "Ring Type different"
                                    End If
                                    l_SetName_STN_Compare_Result = False
                                    If l_Set_Name = l_Switch_Set_Name Then
                                        l_SetName_STN_Compare_Result = True
                                    Else
                                        l_SetName_STN_Compare_Result = False
                                        l_Comment = "Set Name different"
                                    End If
                                    ' Features are compared only when all ten field checks pass.
                                    ' Otherwise l_FKM_KYSTBL_Found stays False and the row becomes
                                    ' Data_MissMatch, unless the STN rule below applies.
                                    If l_subset_type_Compare_Result And l_FKM_COMPARE_LCC_DLLCC And l_Callappnum_Compare_Result And l_FKM_Compare_Result And l_CXGRP_Compare_Result And l_KeySet_Status_Compare_Result And l_CXGRP_Status_Compare_Result And l_RAX_SPECL3_Compare_Result And l_RING_STNGRP_Compare_Result And l_SetName_STN_Compare_Result Then

                                        ' Treats both feature strings as comma lists and requires
                                        ' every switch item to be in the CAIRS list, then the
                                        ' reverse. Order does not matter, so "A, B" matches "B,A".
                                        ' For switch "A,B" against CAIRS "A", the first loop fails
                                        ' on B with the note "Features different. Switch: B".
                                        Dim lValues_KeySet() As String = l_Switch_Features.Split(","c)
                                        Dim lValues_Class() As String = l_Features.Split(","c)
                                        Dim response As Boolean = False
                                        For i As Integer = 0 To UBound(lValues_KeySet)
                                            For j As Integer = 0 To UBound(lValues_Class)
                                                If Trim(lValues_KeySet(i)) = Trim(lValues_Class(j)) Then
                                                    response = True
                                                    Exit For
                                                Else
                                                    response = False
                                                    l_Comment = "Features different. Switch: " & Trim(lValues_KeySet(i))
                                                End If
                                            Next
                                            If response = False Then
                                                Exit For
                                            End If
                                        Next

                                        ' The reverse direction catches CAIRS features the switch
                                        ' lacks. Example: switch "A" against CAIRS "A,C" passes
                                        ' the first loop but fails here on C.
                                        If response = True Then
                                            response = False
                                            For j As Integer = 0 To UBound(lValues_Class)
                                                For i As Integer = 0 To UBound(lValues_KeySet)
                                                    If Trim(lValues_KeySet(i)) = Trim(lValues_Class(j)) Then
                                                        response = True
                                                        Exit For
                                                    Else
                                                        response = False
                                                        l_Comment = "Features different. Cairs: " & Trim(lValues_Class(j))
                                                    End If
                                                Next
                                                If response = False Then
                                                    Exit For
                                                End If
                                            Next
                                        End If

                                        If response = True Then
                                            l_FKM_KYSTBL_Found = True
                                        End If

                                    End If
                                    ' For an STN above 1, a match on call appearance number and
                                    ' ring type alone is enough, even when other checks or the
                                    ' features failed. This mirrors the reduced field set recorded
                                    ' for such rows.
                                    If l_STN > 1 Then
                                        If l_CallAppNum = l_Switch_CallAppNum And l_Ring_Type = l_Switch_Ring_Type Then
                                            l_FKM_KYSTBL_Found = True
                                        End If
                                    End If
                                End If
                                ' Marks the key match and stops scanning, so later CAIRS rows with
                                ' the same key are never looked at.
                                l_STN_TN_Port_GUID_Found = True
                                Exit For
                            End If
                        Next

                        ' The CAIRS row variables now hold the matched row, because the scan exits
                        ' as soon as it matches. Its floor values are carried into the result row
                        ' built from the switch values.
                        If l_STN_TN_Port_GUID_Found = True Then

                            Dim dtr_NewRecord = dtSwitchSyncData_SetDevice_Blank.NewRow()
                            ' A card type mismatch, or an empty-key match that skipped the checks,
                            ' stores Guid.Empty instead of the CAIRS floor.
                            If l_subset_type_Compare_Result = False Then
                                l_Floor_GUID = Guid.Empty
                            End If

                            If l_FKM_KYSTBL_Found = True Then
                                CairsData_Status = SwitchDataStatus.Data_Match
                            Else
                                CairsData_Status = SwitchDataStatus.Data_MissMatch
                            End If

                            ' The same STN split as in the first pass, but keyed on the switch
                            ' STN. The values recorded are the switch's, and the flag passed is
                            ' False, unlike the True on CAIRS-only rows.
                            If l_SWU < 2 Then
                                Do_EWSD_PerformSetDeviceSync_CompareTables_NewRecord(dtr_NewRecord, l_Switch_TN, l_CardTypeOrder, l_Switch_Port_Name, l_Floor_GUID, l_Floor_Name_difference, l_Switch_Set_Name, l_SWU, l_Switch_CallAppNum, l_Switch_Features, l_Switch_LCC, l_Switch_DataLCC, l_Switch_OFCV, l_Switch_Port_Type, l_Switch_MAC_GUID, l_Switch_MAC_GUID_difference, l_Switch_FKM, l_Switch_PickupGroup, l_Switch_Intercom, l_Switch_CXGRP, l_Switch_RAX, l_Switch_Ring_Type, l_Record_Chanel_Options, CairsData_Status, False, True, l_Equipped)
                            Else
                                Do_EWSD_PerformSetDeviceSync_CompareTables_NewRecord(dtr_NewRecord, l_Switch_TN, l_CardTypeOrder, l_Switch_Port_Name, l_Floor_GUID, l_Floor_Name_difference, l_Switch_Set_Name, l_SWU, l_Switch_CallAppNum, "", Guid.Empty, Guid.Empty, Guid.Empty, Guid.Empty, Guid.Empty, Guid.Empty, "", l_Switch_PickupGroup, "", "", 0, l_Switch_Ring_Type, 0, CairsData_Status, False, False, False)

                            End If

                            ' A full match stores an empty note. This also clears any text left by
                            ' failed checks when the STN rule made the row a match.
                            If CairsData_Status = SwitchDataStatus.Data_Match Then l_Comment = ""

                            dtr_NewRecord.Item(lData_SwitchSyncData_SetDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.Notes, False)) = l_Comment
                            dtSwitchSyncData_SetDevice_Blank.Rows.Add(dtr_NewRecord)

                            ' Only mismatched rows add to the count. Matched rows are stored but
                            ' not counted.
                            If l_FKM_KYSTBL_Found = False Then
                                l_Unmatched_Records = l_Unmatched_Records + 1
                            End If
                        Else
                            ' No CAIRS row has this key, so the switch values are recorded as
                            ' switch-only, with both floor values set to Guid.Empty because CAIRS
                            ' has none.
                            Dim dtr_NewRecord = dtSwitchSyncData_SetDevice_Blank.NewRow()
                            If l_SWU < 2 Then
                                Do_EWSD_PerformSetDeviceSync_CompareTables_NewRecord(dtr_NewRecord, l_Switch_TN, l_CardTypeOrder, l_Switch_Port_Name, Guid.Empty, Guid.Empty, l_Switch_Set_Name, l_SWU, l_Switch_CallAppNum, l_Switch_Features, l_Switch_LCC, l_Switch_DataLCC, l_Switch_OFCV, l_Switch_Port_Type, l_Switch_MAC_GUID, l_Switch_MAC_GUID_difference, l_Switch_FKM, l_Switch_PickupGroup, l_Switch_Intercom, l_Switch_CXGRP, l_Switch_RAX, l_Switch_Ring_Type, l_Record_Chanel_Options, SwitchDataStatus.Exist_In_Switch_Only, False, True, l_Equipped)
                            Else
                                Do_EWSD_PerformSetDeviceSync_CompareTables_NewRecord(dtr_NewRecord, l_Switch_TN, l_CardTypeOrder, l_Switch_Port_Name, Guid.Empty, Guid.Empty, l_Switch_Set_Name, l_SWU, l_Switch_CallAppNum, "", Guid.Empty, Guid.Empty, Guid.Empty, Guid.Empty, Guid.Empty, Guid.Empty, "", l_Switch_PickupGroup, "", "", 0, l_Switch_Ring_Type, 0, SwitchDataStatus.Exist_In_Switch_Only, False, False, False)
                            End If

                            dtr_NewRecord.Item(lData_SwitchSyncData_SetDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.Notes, False)) = "Entire record does not exist in Cairs"

                            dtSwitchSyncData_SetDevice_Blank.Rows.Add(dtr_NewRecord)
                            l_Unmatched_Records = l_Unmatched_Records + 1
                        End If

                    Else
                        ' With no filtered CAIRS rows at all, every switch row is recorded as
                        ' switch-only, using the same STN split.
                        Dim dtr_NewRecord = dtSwitchSyncData_SetDevice_Blank.NewRow()
                        If l_SWU < 2 Then
                            Do_EWSD_PerformSetDeviceSync_CompareTables_NewRecord(dtr_NewRecord, l_Switch_TN, l_CardTypeOrder, l_Switch_Port_Name, Guid.Empty, Guid.Empty, l_Switch_Set_Name, l_SWU, l_Switch_CallAppNum, l_Switch_Features, l_Switch_LCC, l_Switch_DataLCC, l_Switch_OFCV, l_Switch_Port_Type, l_Switch_MAC_GUID, l_Switch_MAC_GUID_difference, l_Switch_FKM, l_Switch_PickupGroup, l_Switch_Intercom, l_Switch_CXGRP, l_Switch_RAX, l_Switch_Ring_Type, l_Record_Chanel_Options, SwitchDataStatus.Exist_In_Switch_Only, False, True, l_Equipped)
                        Else
                            Do_EWSD_PerformSetDeviceSync_CompareTables_NewRecord(dtr_NewRecord, l_Switch_TN, l_CardTypeOrder, l_Switch_Port_Name, Guid.Empty, Guid.Empty, l_Switch_Set_Name, l_SWU, l_Switch_CallAppNum, "", Guid.Empty, Guid.Empty, Guid.Empty, Guid.Empty, Guid.Empty, Guid.Empty, "", l_Switch_PickupGroup, "", "", 0, l_Switch_Ring_Type, 0, SwitchDataStatus.Exist_In_Switch_Only, False, False, False)
                        End If
                        dtr_NewRecord.Item(lData_SwitchSyncData_SetDevice.Fn(SwitchSync_EWSD_SetDevice.Fields.Notes, False)) = "Entire record does not exist in Cairs"

                        dtSwitchSyncData_SetDevice_Blank.Rows.Add(dtr_NewRecord)
                        l_Unmatched_Records = l_Unmatched_Records + 1
                    End If
                Next
            End If
            ' Clears the progress text once both passes have finished.
            UpdateSyncDetails_SyncStatus_SwitchSyncLog(m_RequestID, "")

            ' All result rows are written in one call, after the earlier delete emptied the table
            ' for this switch.
            UpdateSwitchSyncSetDeviceTable(dtSwitchSyncData_SetDevice_Blank)

            ' The total of CAIRS-only, switch-only and mismatched rows. A caller can treat 0 as
            ' the two sides agreeing for the filtered set.
            Return l_Unmatched_Records

        Catch exp As UniqueException
            p_modelState.HashTable.Item("ErrorMsg") = exp.Message
            Throw New UniqueException("Error in Do_PerformSetDeviceSync_CompareTables, throwing error to WinServiceController", exp)
        Catch exp As Exception
            p_modelState.HashTable.Item("ErrorMsg") = exp.Message
            Throw New Exception("Error in Do_PerformSetDeviceSync_CompareTables, throwing error to WinServiceController", exp)
        End Try

    End Function

End Class
End Namespace
