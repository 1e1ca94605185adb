' Compares hunt group membership held in CAIRS with the EWSD switch dump for the switch in
' m_SwitchGUID, records every difference as a row in the hunt group sync table, and applies one
' chosen difference back into CAIRS. Do_EWSD_Sync_PerformHuntGroupSync calls
' DeleteAllSwitchSync_EWSD_HuntGroup_SwitchGUID, then runs two checks: CAIRS rows against the
' dump, and dump rows against CAIRS. It saves all new rows in one UpdateSwitchSyncDataHuntGroup
' call and returns the out-of-sync count. Do_EWSD_HuntGroupUpdateRecord takes one sync row and
' passes it to Do_HuntGroupUpdateRecord_MultiTablesView, which creates the hunt group or member in
' CAIRS. It then saves the row, logs the import and stores a reduced count in the switch sync log.
' Values pass between these steps through p_modelState.HashTable.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Partial Public Class SwitchSync
    Implements IDAOHandler
#Region "Private Fields"

#End Region


#Region "Do_EWSD_Sync_PerformHuntGroupSync"
    ''' <summary>
    ''' This function compare Hunt Group data between Cairs and switch.
    ''' Hunt Groups in Cairs and not in switch will set to Non-partial row.
    ''' Hunt Group that exists in switch but not in Cairs will query and display except under 103 directory number.
    ''' </summary>
    Private Function Do_EWSD_Sync_PerformHuntGroupSync(ByVal p_modelState As ModelState) As Long
        ' Every failure is rethrown wrapped for the service caller, and the handlers put the
        ' message in ErrorMsg. A UniqueException overwrites ErrorMsg through Item, while any other
        ' exception goes through HashTable.Add.
        Try
            Dim sw As New Unique.CAIRS.Common.Schema.Switch
            Dim dtSwitch As DataTable
            Dim drSwitch As DataRow
            Dim switchType As Byte
            Dim outOfSyncCount As Long = 0

            ' Only the first row of the switch lookup is used, and its Switch_Type selects which
            ' dump data is read. When no row is found, the UniqueException thrown here lands in
            ' the first Catch below. That handler replaces ErrorMsg with the exception's own text
            ' and wraps it again.
            dtSwitch = Me.GetSwitch_GUID(m_SwitchGUID)
            If dtSwitch.Rows.Count > 0 Then
                drSwitch = dtSwitch.Rows(0)
                switchType = CByte(drSwitch.Item(sw.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Type, False)))
            Else
                p_modelState.HashTable.Add("ErrorMsg", "Switch not found.")
                Throw New UniqueException("Switch not Found.")
            End If

            'Get Switch table data 103 directory number
            Dim dirNum_103 As Byte
            ' The value 103 is passed unchanged as the third argument of GetSwitchDumpData,
            ' together with the switch type read above.
            dirNum_103 = 103
            Dim dtSwitchDumpData As DataTable
            dtSwitchDumpData = Me.GetSwitchDumpData(m_SwitchGUID, switchType, dirNum_103)

            'New
            Dim dtCairs As DataTable
            ' Rows for one hunt group are expected to sit next to each other, because the loop
            ' below only rereads the group name when the HGID changes from the previous row.
            dtCairs = GetSwitchSyncHuntGroupList_Switch(m_SwitchGUID)

            'Cairs
            Dim objHuntGroupView As New View.SwitchSyncHuntGroupList

            ' The delete runs before the Nothing check on the dump. When the dump is Nothing, the
            ' method returns 0 with the old rows gone and no new rows written.
            Me.DeleteAllSwitchSync_EWSD_HuntGroup_SwitchGUID()

            If dtSwitchDumpData Is Nothing Then Return 0

            Dim dtSwitchSyncData As DataTable
            ' The blank table supplies the schema for every sync row built below. Nothing is saved
            ' until the single UpdateSwitchSyncDataHuntGroup call at the end, so a failure part
            ' way through writes none of the new rows.
            dtSwitchSyncData = Me.GetSwitchSyncDataHuntGroup_Blank

            Dim objSwitchSync_HuntGroup As New Unique.CAIRS.Common.Schema.SwitchSync_EWSD_HuntGroup
            Dim drSwitchSyncData As DataRow
            Dim newRowGuid As Guid

            'Check 1
            Dim drCairs As DataRow
            ' hgid holds the hunt group name, not its GUID, because the name is the key shared
            ' with the dump's HGID column. tmpHgid starts as Guid.Empty, so a first row with a
            ' non-empty HGID always reads the name.
            Dim hgid As String = String.Empty
            Dim tmpHgid As Guid
            Dim hgGuid As Guid

            Dim LNO As Integer
            Dim LCMD As String
            Dim LCMD_CAIRS As String

            If dtCairs.Rows.Count > 0 Then
                For Each drCairs In dtCairs.Rows
                    hgGuid = drCairs.Item(objHuntGroupView.Fn(View.SwitchSyncHuntGroupList.Fields.HGID))

                    ' Example: for rows with HGIDs A, A, B, the name is read on rows 1 and 3, and
                    ' row 2 reuses the name from row 1.
                    If tmpHgid <> hgGuid Then
                        hgid = drCairs.Item(objHuntGroupView.Fn(View.SwitchSyncHuntGroupList.Fields.Hunt_Group_Name))
                    End If
                    LNO = drCairs.Item(objHuntGroupView.Fn(View.SwitchSyncHuntGroupList.Fields.LNO))
                    LCMD = drCairs.Item(objHuntGroupView.Fn(View.SwitchSyncHuntGroupList.Fields.LCMD))

                    ' A null Directory_Number becomes an empty string, so the Extension column of
                    ' the sync row is never DBNull for CAIRS rows.
                    If drCairs.Item(objHuntGroupView.Fn(View.SwitchSyncHuntGroupList.Fields.Directory_Number)) Is DBNull.Value Then
                        LCMD_CAIRS = String.Empty
                    Else
                        LCMD_CAIRS = Trim(drCairs.Item(objHuntGroupView.Fn(View.SwitchSyncHuntGroupList.Fields.Directory_Number)))
                    End If

                    tmpHgid = hgGuid

                    ' When the dump table exists but has no rows, nothing can match, so the Else
                    ' branch reports each CAIRS row as missing from the switch.
                    If dtSwitchDumpData.Rows.Count > 0 Then
                        Dim matched As Boolean = False
                        Dim find As String
                        Dim drFounds() As DataRow

                        ' The DataTable.Select filter matches on group name and position together.
                        ' Example: hgid "HG1" and LNO 3 give "[HGID]= 'HG1' and [LNO]= '3'",
                        ' because an enum's ToString returns the member name. Any dump row with
                        ' that pair counts as a match.
                        find = "[" & SwitchReportParser.EWSD.MLHG.Fields.HGID.ToString & "]= '" & hgid.ToString & "'"
                        find = find & " and [" & SwitchReportParser.EWSD.MLHG.Fields.LNO.ToString & "]= '" & LNO.ToString & "'"

                        drFounds = dtSwitchDumpData.Select(find)
                        If drFounds.Length > 0 Then matched = True

                        If matched = False Then
                            ' A CAIRS row with no dump row at the same name and position is
                            ' recorded with Partial left DBNull. Position takes LNO,
                            ' Directory_Number takes the LCMD value and Extension takes the CAIRS
                            ' directory number. Each such row adds one to the count.
                            newRowGuid = Guid.NewGuid
                            drSwitchSyncData = dtSwitchSyncData.NewRow
                            drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.GUID, False)) = newRowGuid
                            drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.SwitchGUID, False)) = m_SwitchGUID
                            drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Partial, False)) = DBNull.Value
                            drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.HGID, False)) = hgid
                            drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Position, False)) = LNO
                            drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Directory_Number, False)) = LCMD
                            drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Extension, False)) = LCMD_CAIRS
                            drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Notes, False)) = "Entire record does not exist in Switch"
                            dtSwitchSyncData.Rows.Add(drSwitchSyncData)
                            outOfSyncCount += 1
                        End If
                    Else
                        ' This is the same row as in the unmatched case above, written for every
                        ' CAIRS row because the dump has no rows to compare against.
                        newRowGuid = Guid.NewGuid
                        drSwitchSyncData = dtSwitchSyncData.NewRow
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.GUID, False)) = newRowGuid
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.SwitchGUID, False)) = m_SwitchGUID
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Partial, False)) = DBNull.Value
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.HGID, False)) = hgid
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Position, False)) = LNO
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Directory_Number, False)) = LCMD
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Extension, False)) = LCMD_CAIRS
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Notes, False)) = "Entire record does not exist in Switch"
                        dtSwitchSyncData.Rows.Add(drSwitchSyncData)
                        outOfSyncCount += 1
                    End If
                Next
            End If

            'Check 2
            'Sync Switch table with CAIRS
            tmpHgid = Guid.Empty
            Dim drSwitchDumpData As DataRow
            Dim hgid_SD As String
            Dim LNO_SD As Integer
            Dim LCMD_SD As String
            Dim LCMD_CAIRS_SD As String

            If dtSwitchDumpData.Rows.Count > 0 Then
                For Each drSwitchDumpData In dtSwitchDumpData.Rows
                    ' Dump fields are read by column position: 3 is the group name, 5 the
                    ' position, 7 the directory number and 6 the extension. A change to the dump
                    ' table's column order would silently mix up these values.
                    hgid_SD = drSwitchDumpData(3)
                    LNO_SD = drSwitchDumpData(5)
                    If drSwitchDumpData(7) Is DBNull.Value Then
                        LCMD_SD = String.Empty
                    Else
                        LCMD_SD = drSwitchDumpData(7)
                    End If

                    If drSwitchDumpData(6) Is DBNull.Value Then
                        LCMD_CAIRS_SD = String.Empty
                    Else
                        LCMD_CAIRS_SD = drSwitchDumpData(6)
                    End If

                    ' When CAIRS has no hunt group rows, the Else branch records each dump row as
                    ' absent from CAIRS.
                    If dtCairs.Rows.Count > 0 Then
                        Dim matched As Boolean = False
                        Dim errrorMsg As String = String.Empty
                        Dim drFound() As DataRow
                        Dim find As String
                        Dim matched_difLCMD As Boolean = False

                        ' This is the reverse lookup of the first check: the dump's name and
                        ' position are matched against Hunt_Group_Name and LNO in the CAIRS list.
                        ' Only the first matching CAIRS row is used.
                        find = "[" & View.SwitchSyncHuntGroupList.Fields.Hunt_Group_Name.ToString & "]= '" & hgid_SD.ToString & "'"
                        find = find & " and [" & View.SwitchSyncHuntGroupList.Fields.LNO.ToString & "]= '" & LNO_SD.ToString & "'"
                        drFound = dtCairs.Select(find)
                        If drFound.Length > 0 Then
                            matched = True
                            ' The matched CAIRS LCMD is compared with the end of the switch value.
                            ' Example: switch "5551234" and CAIRS "1234" compare Right("5551234",
                            ' 4) = "1234", so matched_difLCMD is True. CAIRS "9999" would instead
                            ' set the note. An empty CAIRS LCMD compares "" with "" and always
                            ' counts as equal.
                            LCMD = drFound(0).Item(objHuntGroupView.Fn(View.SwitchSyncHuntGroupList.Fields.LCMD))
                            If drFound(0).Item(objHuntGroupView.Fn(View.SwitchSyncHuntGroupList.Fields.Directory_Number)) Is DBNull.Value Then
                                LCMD_CAIRS = ""
                            Else
                                LCMD_CAIRS = Trim(drFound(0).Item(objHuntGroupView.Fn(View.SwitchSyncHuntGroupList.Fields.Directory_Number)))
                            End If
                            'Extension check
                            If Right(LCMD_SD, Len(LCMD)) = LCMD Then
                                matched_difLCMD = True
                            Else
                                errrorMsg = "Directory Number different. Directory in Switch: " & LCMD_SD & ", Directory in Cairs: " & LCMD
                            End If

                            ' The stored switch directory number is cut to the length of the CAIRS
                            ' value in both outcomes. Example: "5551234" is stored as "1234".
                            LCMD_SD = Right(LCMD_SD, Len(LCMD))
                        End If

                        ' Matched dump rows are written with Partial set to the suffix result and
                        ' Notes left empty or holding the mismatch text. Only mismatches add to
                        ' the count. Continue For keeps a matched row from also being reported as
                        ' absent from CAIRS.
                        If matched = True Then
                            newRowGuid = Guid.NewGuid
                            drSwitchSyncData = dtSwitchSyncData.NewRow
                            drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.GUID, False)) = newRowGuid
                            drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.SwitchGUID, False)) = m_SwitchGUID
                            drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Partial, False)) = matched_difLCMD
                            drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.HGID, False)) = hgid_SD
                            drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Position, False)) = LNO_SD
                            drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Directory_Number, False)) = LCMD_SD
                            drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Extension, False)) = LCMD_CAIRS_SD
                            drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Notes, False)) = errrorMsg
                            dtSwitchSyncData.Rows.Add(drSwitchSyncData)

                            If Not matched_difLCMD Then outOfSyncCount += 1

                            Continue For
                        End If

                        ' For a dump row with no CAIRS match, leading characters are dropped from
                        ' the directory number, as many as the length of the text in column 0.
                        ' Example: a three-character column 0 and "5551234" leave "1234". Mid
                        ' returns "" when the start is past the end.
                        Dim element As String = drSwitchDumpData(0)
                        Dim itemCnt As Integer
                        itemCnt = Len(element)
                        LCMD_SD = Mid(LCMD_SD, itemCnt + 1)

                        newRowGuid = Guid.NewGuid
                        drSwitchSyncData = dtSwitchSyncData.NewRow
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.GUID, False)) = newRowGuid
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.SwitchGUID, False)) = m_SwitchGUID
                        ' Dump-only rows are written with Partial False, which marks them as
                        ' candidates for Do_EWSD_HuntGroupUpdateRecord, and each adds one to the
                        ' count.
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Partial, False)) = False
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.HGID, False)) = hgid_SD
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Position, False)) = LNO_SD
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Directory_Number, False)) = LCMD_SD
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Extension, False)) = LCMD_CAIRS_SD
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Notes, False)) = "Entire record does not exist in Cairs"
                        dtSwitchSyncData.Rows.Add(drSwitchSyncData)
                        outOfSyncCount += 1
                    Else
                        ' This builds the same dump-only row as above, reached when CAIRS has no
                        ' hunt group rows at all.
                        Dim element As String = drSwitchDumpData(0)
                        Dim itemCnt As Integer
                        itemCnt = Len(element)
                        LCMD_SD = Mid(LCMD_SD, itemCnt + 1)

                        newRowGuid = Guid.NewGuid
                        drSwitchSyncData = dtSwitchSyncData.NewRow
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.GUID, False)) = newRowGuid
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.SwitchGUID, False)) = m_SwitchGUID
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Partial, False)) = False
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.HGID, False)) = hgid_SD
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Position, False)) = LNO_SD
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Directory_Number, False)) = LCMD_SD
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Extension, False)) = LCMD_CAIRS_SD
                        drSwitchSyncData.Item(objSwitchSync_HuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Notes, False)) = "Entire record does not exist in Cairs"
                        dtSwitchSyncData.Rows.Add(drSwitchSyncData)
                        outOfSyncCount += 1
                    End If
                Next
            End If
            ' The returned count is the sum of CAIRS-only rows, matched rows whose directory
            ' numbers differ, and dump-only rows.
            Me.UpdateSwitchSyncDataHuntGroup(dtSwitchSyncData)
            Return outOfSyncCount
        Catch uExcp As UniqueException
            ' Item assignment replaces any ErrorMsg already set, such as the one added before the
            ' "Switch not Found." throw.
            p_modelState.HashTable.Item("ErrorMsg") = uExcp.Message
            Throw New UniqueException("Error in Do_EWSD_Sync_PerformHuntGroupSync, throwing error to WinServiceController", uExcp)
        Catch ex As Exception
            p_modelState.HashTable.Add("ErrorMsg", ex.Message)
            Throw New Exception("Error in Do_EWSD_Sync_PerformHuntGroupSync, throwing error to WinServiceController", ex)
        End Try
    End Function
#End Region

#Region "Do_EWSD_HuntGroupUpdateRecord"

    ''' <summary>
    ''' Applies one sync row to CAIRS and then records the result. p_modelState.HashTable must hold
    ''' a DataSet under "DataSet" containing the hunt group sync table, and only the first row of
    ''' that table is used. Keys are added with HashTable.Add, so each key must not already be
    ''' present.
    ''' </summary>
    Private Sub Do_EWSD_HuntGroupUpdateRecord(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim ds As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
        Dim objSwitchSyncDataHuntGroup As SwitchSync_EWSD_HuntGroup = New SwitchSync_EWSD_HuntGroup
        Dim dtSwitchSyncDataHuntGroup As DataTable = ds.Tables(objSwitchSyncDataHuntGroup.TableName)
        Dim drSwitchSyncDataHuntGroup As DataRow = dtSwitchSyncDataHuntGroup.Rows(0)

        ' Partial and Notes are changed in memory first but only saved after the CAIRS insert. If
        ' Do_HuntGroupUpdateRecord_MultiTablesView throws, the sync row keeps its stored values.
        drSwitchSyncDataHuntGroup.Item(objSwitchSyncDataHuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Partial, False)) = True
        drSwitchSyncDataHuntGroup.Item(objSwitchSyncDataHuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Notes, False)) = ""
        Dim tmpSwitchGuid As Guid = drSwitchSyncDataHuntGroup.Item(objSwitchSyncDataHuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.SwitchGUID, False))
        Dim syncType As Byte = Common.Schema.DataSync.EWSDSyncType.Hunt_Group_Sync
        ' The switch type placed in the model state is the fixed value 1, not a value read from
        ' the switch.
        Dim switchType As Byte = 1
        p_modelState.HashTable.Add("switchType", switchType)
        'Try to insert the new record using the current info
        Me.Do_HuntGroupUpdateRecord_MultiTablesView(drSwitchSyncDataHuntGroup)
        ' Do_HuntGroupUpdateRecord_MultiTablesView is called with importMultiRec False. In that
        ' mode it either returns True or throws, so reaching this save means the CAIRS records
        ' were written.
        Me.UpdateSwitchSyncDataHuntGroup(dtSwitchSyncDataHuntGroup)

        ' SyncType, SwitchGUID and DataTable are added here for Do_AddToImportLog and the sync log
        ' call below to read.
        p_modelState.HashTable.Add("SyncType", syncType)
        p_modelState.HashTable.Add("SwitchGUID", tmpSwitchGuid)
        p_modelState.HashTable.Add("DataTable", dtSwitchSyncDataHuntGroup)

        'Log it to the import log page
        Me.Do_AddToImportLog(p_modelState)

        'Decrement OOS count and save in report tab
        Dim outOfSyncCount As Integer = Me.GetOutOfSyncCount(tmpSwitchGuid, syncType)
        ' The stored out-of-sync count is reduced by one for the record just applied. Example: 5
        ' is saved as 4.
        p_modelState.HashTable.Add("OutofSyncCount", outOfSyncCount - 1)
        p_modelState.HashTable.Add("StatusCode", DTO.Table.SwitchRequest.ProcessStatus.UpToDate)

        'Save sync information to switchSyncLog
        p_modelState.HashTable.Add("RequestId", Guid.NewGuid)
        ' A new RequestId is generated for each call, so every applied record gets its own sync
        ' log entry.
        Me.Do_SaveDumpInfoToSwitchSyncLog_EWSD(p_modelState)
    End Sub
#End Region

#Region "Do_HuntGroupUpdateRecord_MultiTablesView"
    ''' <summary>
    ''' Possible error message if any issues were encountered using multiple tables and views
    ''' </summary>
    '''<param name="importMultiRec">Indicates if the data should be imported and the results logged instead of failing with error and stopping the import altogether.
    '''  </param>
    Private Function Do_HuntGroupUpdateRecord_MultiTablesView(ByVal drSwitchSyncDataHuntGroup As DataRow, Optional ByVal importMultiRec As Boolean = False, Optional ByRef multiErrMsg As String = "") As Boolean
        ' Turns one sync row into CAIRS records in a fixed chain: number plan listing from the
        ' directory number, then the directory line for that listing, then the hunt group by name,
        ' then a member at the row's position. Directory_Number supplies LCMD and Extension
        ' supplies LCMD_CAIRS. Failures throw, or with importMultiRec set they place text in
        ' multiErrMsg and return False.
        Dim objSwitchSyncDataHuntGroup As SwitchSync_EWSD_HuntGroup = New SwitchSync_EWSD_HuntGroup
        Dim switchSyncID As Guid = drSwitchSyncDataHuntGroup.Item(objSwitchSyncDataHuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.GUID, False))
        Dim switchGUID As Guid = drSwitchSyncDataHuntGroup.Item(objSwitchSyncDataHuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.SwitchGUID, False))
        Dim hgid As String = drSwitchSyncDataHuntGroup.Item(objSwitchSyncDataHuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.HGID, False))
        Dim LNO As Integer = drSwitchSyncDataHuntGroup.Item(objSwitchSyncDataHuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Position, False))
        Dim LCMD As String = drSwitchSyncDataHuntGroup.Item(objSwitchSyncDataHuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Directory_Number, False))
        Dim LCMD_CAIRS As String = drSwitchSyncDataHuntGroup.Item(objSwitchSyncDataHuntGroup.Fn(SwitchSync_EWSD_HuntGroup.Fields.Extension, False))
        Dim returnVal As Boolean = False

        Dim dtNumberPlanListing_SwitchGUID_DirNum As DataTable
        Dim objNumberPlanListing As New Unique.CAIRS.Common.Schema.NumberPlanListing
        Dim NumberPlanListingguid As Guid

        ' The listing is first looked up by switch and directory number, then by the second lookup
        ' if that finds nothing. Only the GUID of the first row returned is used.
        dtNumberPlanListing_SwitchGUID_DirNum = Me.GetNumberPlanListing_SwitchGUID_DirectoryNumber(switchGUID, LCMD)
        If dtNumberPlanListing_SwitchGUID_DirNum.Rows.Count = 0 Then
            'Checking if the user modified the number plan table and inserted switch GUID on directory numbers that do not exist on switch
            dtNumberPlanListing_SwitchGUID_DirNum = Me.GetNumberPlanListingBySwitch_SwitchGUID_DirNumber(switchGUID, LCMD)
            If dtNumberPlanListing_SwitchGUID_DirNum.Rows.Count = 0 Then
                If importMultiRec Then
                    multiErrMsg = "Cannot assign Hunt Groups; Directory Numbers do not exist on any dial plans for this switch"
                    ' GoTo cleanup returns returnVal, which is still False here, leaving the
                    ' reason in multiErrMsg for the caller.
                    GoTo cleanup
                Else
                    Throw New UniqueException("Cannot assign Hunt Group: " & hgid & "; Directory Number: " & LCMD & ", does not exist on any dial plans for this switch.")
                End If
            End If
            NumberPlanListingguid = dtNumberPlanListing_SwitchGUID_DirNum.Rows(0).Item(objNumberPlanListing.Fn(Common.Schema.NumberPlanListing.Fields.GUID, False))
        Else
            Dim dr As DataRow = dtNumberPlanListing_SwitchGUID_DirNum.Rows(0)
            NumberPlanListingguid = dr.Item(objNumberPlanListing.Fn(Common.Schema.NumberPlanListing.Fields.GUID, False))
        End If

        Dim dtDirectoryLine_NumberPlanListing As DataTable
        Dim DirectoryuidGuid As Guid

        ' The first directory line's GUID becomes DirectoryuidGuid. It is used for a new hunt
        ' group and its first member, and for members of a group that has no members yet.
        dtDirectoryLine_NumberPlanListing = Me.GetDirectoryLine_NumberPlanListingGUID_PrimaryListedCommand(NumberPlanListingguid)
        If dtDirectoryLine_NumberPlanListing.Rows.Count > 0 Then
            Dim objDirectoryLine As New Common.Schema.DirectoryLine

            Dim dirLineRow As DataRow = dtDirectoryLine_NumberPlanListing.Rows(0)
            DirectoryuidGuid = dirLineRow.Item(objDirectoryLine.Fn(Common.Schema.DirectoryLine.Fields.GUID, False))
        Else
            If importMultiRec Then
                multiErrMsg = "Cannot assign Hunt Groups; Directory Numbers not assigned"
                GoTo cleanup
            Else
                Throw New UniqueException("Cannot assign Hunt Group: " & hgid & "; Directory Number: " & LCMD & ", is not assigned")
            End If
        End If

        Dim dirSwitchHuntGroup As DataTable
        ' The hunt group is found by name and switch. An existing group receives a new member, and
        ' a missing group is only created for position 1.
        dirSwitchHuntGroup = GetSwitchHuntGroup_HuntGroupName_SwitchGUID(hgid, switchGUID)
        Dim objSwitchHuntGroup As New Common.Schema.SwitchHuntGroup
        Dim dtSwitchHuntGroupMember As New DataTable
        Dim DirectoryHuntGroupGUID As Guid
        Dim objSwitchHuntGroupMember As New Common.Schema.SwitchHuntGroupMember
        Dim drHuntGroup As DataRow
        Dim drHuntGroupMember As DataRow

        If dirSwitchHuntGroup.Rows.Count > 0 Then
            drHuntGroup = dirSwitchHuntGroup.Rows(0)
            DirectoryHuntGroupGUID = drHuntGroup.Item(objSwitchHuntGroup.Fn(Common.Schema.SwitchHuntGroup.Fields.GUID, False))
            dtSwitchHuntGroupMember = GetSwitchHuntGroupMember_directoryHuntGroupGUID(DirectoryHuntGroupGUID)

            If dtSwitchHuntGroupMember.Rows.Count > 0 Then
                Dim memberPresent As Boolean = False
                ' A member already at the requested position means the sync comparison reported a
                ' difference that CAIRS already holds. The loop stops at the first such member by
                ' throwing or jumping to cleanup, so memberPresent can only be False after the
                ' loop.
                For Each drHuntGroupMember In dtSwitchHuntGroupMember.Rows
                    Dim tmpPosition As Integer = drHuntGroupMember.Item(objSwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.Position, False))
                    If tmpPosition = LNO Then
                        memberPresent = True
                        If importMultiRec Then
                            multiErrMsg = "If this occurs then the data sync comparision could be incorrect, contact Northwind Support."
                            GoTo cleanup
                        Else
                            Throw New UniqueException("If this occurs then the data sync comparision could be incorrect, contact Northwind Support.")
                        End If
                    End If
                Next

                If memberPresent = False Then
                    Dim dtSetDeviceList_SwitchGUID_DirNum_Port As DataTable
                    Dim drSetDeviceList As DataRow
                    Dim SwitchDeviceGuid As Guid

                    ' The member's device is looked up by switch, directory number and the
                    ' Extension value first, then by switch and directory number alone. The device
                    ' GUID found replaces the directory line GUID as the member's
                    ' DirectoryUIDGUID.
                    dtSetDeviceList_SwitchGUID_DirNum_Port = Me.GetSetDeviceList_SwitchGUID_DirectoryNumber_PortName(switchGUID, LCMD, LCMD_CAIRS)
                    Dim objSwitchSyncNSetDeviceList As New View.SwitchSyncNSetDeviceList
                    If dtSetDeviceList_SwitchGUID_DirNum_Port.Rows.Count > 0 Then
                        drSetDeviceList = dtSetDeviceList_SwitchGUID_DirNum_Port.Rows(0)
                        SwitchDeviceGuid = drSetDeviceList.Item(objSwitchSyncNSetDeviceList.Fn(View.SwitchSyncNSetDeviceList.Fields.SwitchDeviceGuid))
                        DirectoryuidGuid = SwitchDeviceGuid
                    Else
                        dtSetDeviceList_SwitchGUID_DirNum_Port = GetSetDeviceList_SwitchGUID_DirectoryNumber(switchGUID, LCMD)
                        If dtSetDeviceList_SwitchGUID_DirNum_Port.Rows.Count > 0 Then
                            drSetDeviceList = dtSetDeviceList_SwitchGUID_DirNum_Port.Rows(0)
                            SwitchDeviceGuid = drSetDeviceList.Item(objSwitchSyncNSetDeviceList.Fn(View.SwitchSyncNSetDeviceList.Fields.SwitchDeviceGuid))
                            DirectoryuidGuid = SwitchDeviceGuid
                        Else
                            If importMultiRec Then
                                multiErrMsg = "Cannot assign Hunt Groups; Directory Numbers not assigned."
                                GoTo cleanup
                            Else
                                Throw New UniqueException("Cannot assign Hunt Group: " & hgid & "; Directory Number: " & LCMD & ", is not assigned.")
                            End If
                        End If
                    End If
                    ' The new member row is added to the table loaded with the group's existing
                    ' members, and that whole table is passed to UpdateSwitchHuntGroupMemberTable.
                    drHuntGroupMember = dtSwitchHuntGroupMember.NewRow
                    drHuntGroupMember(objSwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.GUID, False)) = Guid.NewGuid
                    drHuntGroupMember(objSwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID, False)) = DirectoryHuntGroupGUID
                    drHuntGroupMember(objSwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.DirectoryUIDGUID, False)) = DirectoryuidGuid
                    drHuntGroupMember(objSwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.Position, False)) = LNO
                    dtSwitchHuntGroupMember.Rows.Add(drHuntGroupMember)
                    Me.UpdateSwitchHuntGroupMemberTable(dtSwitchHuntGroupMember)
                    returnVal = True
                End If
            Else
                ' For an existing group with no members, the member is added straight into the
                ' empty lookup table using the directory line GUID, with no device lookup.
                drHuntGroupMember = dtSwitchHuntGroupMember.NewRow
                drHuntGroupMember(objSwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.GUID, False)) = Guid.NewGuid
                drHuntGroupMember(objSwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID, False)) = DirectoryHuntGroupGUID
                drHuntGroupMember(objSwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.DirectoryUIDGUID, False)) = DirectoryuidGuid
                drHuntGroupMember(objSwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.Position, False)) = LNO
                dtSwitchHuntGroupMember.Rows.Add(drHuntGroupMember)
                Me.UpdateSwitchHuntGroupMemberTable(dtSwitchHuntGroupMember)
                returnVal = True
            End If
        Else
            'To ensure the hunt group member exists in switch dump before hunt group creating in Cairs
            If LNO = 1 Then
                ' A missing group is created only from position 1, with the directory line GUID
                ' and InSync set to 1. Example: dump rows for group "X" at positions 1 and 2 must
                ' be applied in order. Position 2 applied first fails, and after position 1
                ' creates the group, position 2 takes the existing-group branch.
                drHuntGroup = dirSwitchHuntGroup.NewRow
                DirectoryHuntGroupGUID = Guid.NewGuid
                drHuntGroup(objSwitchHuntGroup.Fn(Common.Schema.SwitchHuntGroup.Fields.GUID, False)) = DirectoryHuntGroupGUID
                drHuntGroup(objSwitchHuntGroup.Fn(Common.Schema.SwitchHuntGroup.Fields.DirectoryUidGUID, False)) = DirectoryuidGuid
                drHuntGroup(objSwitchHuntGroup.Fn(Common.Schema.SwitchHuntGroup.Fields.SwitchGUID, False)) = switchGUID
                drHuntGroup(objSwitchHuntGroup.Fn(Common.Schema.SwitchHuntGroup.Fields.Hunt_Group_Name, False)) = hgid
                drHuntGroup(objSwitchHuntGroup.Fn(Common.Schema.SwitchHuntGroup.Fields.InSync, False)) = 1
                dirSwitchHuntGroup.Rows.Add(drHuntGroup)
                Me.UpdateSwitchHuntGroupTable(dirSwitchHuntGroup)

                'Create hunt group member
                dtSwitchHuntGroupMember = Me.GetSwitchHuntGroupMember_Blank
                ' The member table is fetched blank because the lookup above found no group, so
                ' there are no members to load. The first member at position 1 is saved against
                ' the new group's GUID.
                drHuntGroupMember = dtSwitchHuntGroupMember.NewRow
                drHuntGroupMember(objSwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.GUID, False)) = Guid.NewGuid
                drHuntGroupMember(objSwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID, False)) = DirectoryHuntGroupGUID
                drHuntGroupMember(objSwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.DirectoryUIDGUID, False)) = DirectoryuidGuid
                drHuntGroupMember(objSwitchHuntGroupMember.Fn(Common.Schema.SwitchHuntGroupMember.Fields.Position, False)) = LNO
                dtSwitchHuntGroupMember.Rows.Add(drHuntGroupMember)
                Me.UpdateSwitchHuntGroupMemberTable(dtSwitchHuntGroupMember)
                returnVal = True
            Else
                ' With importMultiRec set, this path stores the message and reaches cleanup
                ' directly, returning False like the GoTo paths.
                If importMultiRec Then
                    multiErrMsg = "Cannot assign Hunt Group members with positions before position 1"
                Else
                    Throw New UniqueException("Cannot assign Hunt Group: " & hgid & "; member with position: " & LNO & ", cannot be assigned before position 1")
                End If
            End If
        End If
' returnVal is True only after a member row has been passed to UpdateSwitchHuntGroupMemberTable.
' Every other way to this label returns False.
cleanup:
        Return returnVal
    End Function
#End Region

End Class
