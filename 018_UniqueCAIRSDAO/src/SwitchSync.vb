' Compares a switch's recorded port details with port data dumped from the switch, and records the
' result as one row per port in the CS2100 port sync table. The sync pass writes those rows and
' reports how many are out of sync. The two list methods read the rows back as out-of-sync or
' in-sync sets. The multi-record save applies every sync row to the recorded port details, writes
' an import log row per port, and marks each sync row as the same. Two fields carry state between
' calls: the switch id, set by the sync entry, and the user privileges, set only by the Friend
' overload and later read by the list queries and by the save method's user lookup.
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.CodeGen
Imports Unique.CAIRS.Common.Connection
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log
Imports Unique.CAIRS.Common.Helpers.GenericParserSetting
Imports Unique.CAIRS.Common.Helpers.SwitchSync
Imports Unique.CAIRS.Common.Helpers.SwitchSync.DataSyncTemplate
Imports Unique.CAIRS.Common.Helpers.SwitchSync.Parser
Imports Unique.CAIRS.Common.Helpers.SwitchSync.Parser.CS2100
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.TypedAgent.CiscoPortParse
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.CoreBase
Imports Unique.CAIRS.DAO.Serialisable
Imports Unique.CAIRS.DAO.Serialisable.Parser
Imports Unique.DTO.Table
Imports Unique.CoreBase
Imports Unique.CUtil
Imports Unique.Meta
Imports Unique.SL.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.Components
Imports Unique.Utilities.Search
Imports UICommon

Partial Public Class SwitchSync
    Implements IDAOHandler
#Region "mem-var"
    ''' <summary>
    ''' Set from the model state's "SwitchGUID" entry at the start of a sync. Every sync row written
    ''' by the comparison carries it as its SwitchGUID.
    ''' </summary>
    Private m_SwitchGUID As Guid
    Private m_SyncType As Byte
    Private m_RequestID As Guid

    ''' <summary>
    ''' Assigned in this code only by the Friend sync overload. The list queries pass it to the
    ''' privilege-based display builder, and the multi-record save uses its UserGUID to fetch the
    ''' user name for the import log.
    ''' </summary>
    Private m_UserPrivs As Common.Privileges
    Private m_ServiceLogHelper As ServiceLogHelper
    Private m_SuccessCount As Integer
    Private m_switchType As Integer
    Dim _daoBase As DAOBase
#End Region
#Region "CS2100 PORT Data Sync"

    Private m_FeatureInfo As String

    ''' <summary>
    ''' Stores the caller's privileges before running the sync, so the list and save methods that
    ''' read m_UserPrivs can use them.
    ''' </summary>
    Friend Sub Do_CS2100_PerformPortSync(ByVal modState As ModelState, ByVal userPrivileges As Common.Privileges)
        m_UserPrivs = userPrivileges
        Do_CS2100_PerformPortSync(modState)
    End Sub

    ''' <summary>
    ''' The switch id is read before the hash table is cleared, because clearing first would lose
    ''' it. On normal return the table holds only OutofSyncCount. If the switch has no dump data,
    ''' that count is 0. On failure the Add never runs and ErrorMsg is left instead.
    ''' </summary>
    Private Sub Do_CS2100_PerformPortSync(ByVal p_modelState As ModelState)
        m_SwitchGUID = p_modelState.HashTable.Item("SwitchGUID")
        p_modelState.HashTable.Clear()
        p_modelState.HashTable.Add("OutofSyncCount", Do_CS2100_Sync_PerformPortSync(p_modelState))
    End Sub

    ''' <summary>
    ''' Runs two passes over the recorded ports and the dumped ports, matched by port name. Example:
    ''' recorded ports A and B, and dumped ports B and C, where B has the same card type and start
    ''' option on both sides. Pass one writes A with a null DataSame (count 1). Pass two writes B as
    ''' True (count unchanged) and C as False (count 2). The result is 3 rows written and a return
    ''' value of 2.
    ''' </summary>
    Private Function Do_CS2100_Sync_PerformPortSync(ByVal p_modelState As ModelState) As Long
        Dim dtPorts As DataTable
        Dim drPorts As DataRow
        Dim pg As Common.Schema.PortGroup
        Dim pd_Sync As Common.Schema.PortDetail
        Dim groupName As String
        Dim importPortGroupGUID As Guid
        Dim dtPorts_Sync_CairsData As DataTable
        Dim sW As Common.Schema.Switch
        Dim dtSW_ As DataTable
        Dim drSw As DataRow
        Dim sW_Model As Byte
        Dim vendor As Byte
        Dim dtPortDumpData As DataTable
        Dim drPortDumpData, drPorts_Sync_CairsData As DataRow
        Dim findFilter As String
        Dim dtrtn, dtdd As DataRow()
        Dim portSentToQueuetoProcess As Boolean
        Dim dtSwitchSync_Port_Blank As DataTable
        Dim drSwitchSync_Port_SendToDB As DataRow
        Dim switchPortFieldByName As SwitchSync_CS2100_Port
        Dim rowGuid As Guid
        Dim outOfSyncCount As Long
        Dim portCardType As Byte
        Dim startOp As String

        Try
            'Compare reDetailsClean against CairsData PortDetail table. Add records to Write to db table in batches.

            ''Get Cisco PortGroup for this switch. Table should be set-up with Default PortGroup
            dtPorts = GetPortGroup_SwitchGUID(m_SwitchGUID)
            ' These schema instances are used only through Fn, to turn field enums into column
            ' names.
            pg = New Common.Schema.PortGroup
            pd_Sync = New Common.Schema.PortDetail
            ''Make sure there is an "Import" group present - guid needed for added PortDetail table records
            If dtPorts.Rows.Count > 0 Then
                ' Stops at the first group whose name compares equal to "Import". If none matches,
                ' importPortGroupGUID stays Guid.Empty.
                For Each drPorts In dtPorts.Rows
                    groupName = drPorts(pg.Fn(Common.Schema.PortGroup.Fields.Port_Group_Name))
                    If groupName = "Import" Then
                        importPortGroupGUID = drPorts(pg.Fn(Common.Schema.PortGroup.Fields.GUID))
                        Exit For
                    End If
                Next
            End If

            ' Makes sure the switch has an Import group before the comparison starts.
            If importPortGroupGUID = Guid.Empty Then
                importPortGroupGUID = CreateNewImportGroup(dtPorts, m_SwitchGUID)
            End If
            ''Get the data to compare cleanedDetails to. 
            dtPorts_Sync_CairsData = GetPortDetailsCairsData(dtPorts)
            sW = New Common.Schema.Switch
            ''Get Switch model
            dtSW_ = GetSwitch_GUID(m_SwitchGUID)
            ' The switch row supplies the model type that the dump query needs. A missing switch
            ' records ErrorMsg and throws, which the UniqueException handler below rewraps.
            If dtSW_.Rows.Count > 0 Then
                drSw = dtSW_.Rows(0)
                sW_Model = CType(drSw(sW.Fn(Common.Schema.Switch.Fields.ModelType)), Byte)
            Else
                p_modelState.HashTable.Add("ErrorMsg", "Switch not found.")
                Throw New UniqueException("Switch not found.")
            End If

            vendor = 0
            ' Pass two reads dump rows by position: column 0 is the port name, column 1 the card
            ' type and column 2 the start option.
            dtPortDumpData = GetSwitchDumpData(m_SwitchGUID, sW_Model, vendor)

            ''delete all records for this switch
            DeleteAllSwitchSync_CS2100_Port_SwitchGUID()

            ''If there is no details for a switch, then do nothing.
            If dtPortDumpData Is Nothing Then
                ' The switch's old sync rows have already been deleted at this point. Leaving here
                ' therefore returns 0 with an empty sync table for the switch.
                Exit Function
            End If

            ''dtSwitchSync_Port_Blank will be added to the db when it reaches DB_QUEUE_LIMT constant
            dtSwitchSync_Port_Blank = GetSwitchSync_CS2100_Port_Blank()
            ''allows to access values via fields enum - loose definition of the switch
            switchPortFieldByName = New SwitchSync_CS2100_Port

            ''sort through values
            If dtPorts_Sync_CairsData.Rows.Count > 0 Then
                ' Pass one writes only ports that exist in the recorded data and are missing from
                ' the dump. Ports found on both sides are written in pass two.
                For Each drPorts_Sync_CairsData In dtPorts_Sync_CairsData.Rows
                    Dim pDetailsName As String
                    pDetailsName = drPorts_Sync_CairsData(pd_Sync.Fn(Common.Schema.PortDetail.Fields.Port_Name))
                    ' CByte throws on DBNull or on a value outside 0 to 255. That exception
                    ' reaches the general handler.
                    portCardType = CByte(drPorts_Sync_CairsData(pd_Sync.Fn(Common.Schema.PortDetail.Fields.Card_Type)))
                    startOp = drPorts_Sync_CairsData(pd_Sync.Fn(Common.Schema.PortDetail.Fields.Start_Option))

                    If dtPortDumpData.Rows.Count > 0 Then
                        portSentToQueuetoProcess = False
                        ''Find the record in the Cisco details table, if it exists (based on name).
                        findFilter = String.Concat("[", CS2100_LEN.OutputFields.LEN.ToString, "]= '", pDetailsName.ToString, "'")
                        dtrtn = dtPortDumpData.Select(findFilter)

                        ' Any match means the port exists on both sides, so pass one writes
                        ' nothing for it.
                        If dtrtn.Length > 0 Then
                            portSentToQueuetoProcess = True
                        End If

                        ''The simpleqeue2table needs to read from a collection of details to insert, object, send off (in bulk)
                        If portSentToQueuetoProcess = False Then
                            ' A null DataSame marks a port present only in the recorded data. The
                            ' out-of-sync list selects NULL as well as false, so these rows appear
                            ' there.
                            rowGuid = System.Guid.NewGuid()
                            drSwitchSync_Port_SendToDB = dtSwitchSync_Port_Blank.NewRow
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.GUID)) = rowGuid
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.SwitchGUID)) = m_SwitchGUID
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.DataSame)) = System.DBNull.Value
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.Port_Name)) = pDetailsName
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.Card_Type)) = portCardType
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.NewPortStart)) = startOp
                            dtSwitchSync_Port_Blank.Rows.Add(drSwitchSync_Port_SendToDB)
                            ''Add the count of records pushed to the Queue. Track the count of records pushed and return 
                            outOfSyncCount += 1
                        End If
                    Else
                        ' When the dump has no rows, every recorded port is written the same way
                        ' and counted.
                        rowGuid = System.Guid.NewGuid()
                        drSwitchSync_Port_SendToDB = dtSwitchSync_Port_Blank.NewRow
                        drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.GUID)) = rowGuid
                        drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.SwitchGUID)) = m_SwitchGUID
                        drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.DataSame)) = System.DBNull.Value
                        drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.Port_Name)) = pDetailsName
                        drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.Card_Type)) = portCardType
                        drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.NewPortStart)) = startOp
                        dtSwitchSync_Port_Blank.Rows.Add(drSwitchSync_Port_SendToDB)
                        ''Add the count of records pushed to the Queue. Track the count of records pushed and return 
                        outOfSyncCount += 1
                    End If
                Next
            End If

            'Check CairsData in Service and CLI but mark it as not in sync. add to sw_sync_cs2100 table.
            If dtPortDumpData.Rows.Count > 0 Then
                ' Pass two writes one row for every dumped port. DataSame is True, False or a
                ' comparison result, never null.
                For Each drPortDumpData In dtPortDumpData.Rows
                    Dim ciscoPortName As String
                    Dim ciscoCardType As Byte
                    Dim ciscoStartOp As String
                    Dim portMatchFound As Boolean

                    ciscoPortName = drPortDumpData(0)
                    ciscoCardType = CByte(drPortDumpData(1))
                    ciscoStartOp = drPortDumpData(2)

                    If dtPorts_Sync_CairsData.Rows.Count > 0 Then
                        portSentToQueuetoProcess = False
                        portMatchFound = False
                        ' This looks up the recorded port by its Port_Name column. Only the first
                        ' match is compared if names repeat.
                        findFilter = String.Concat("[", Common.Schema.PortDetail.Fields.Port_Name.ToString, "]= '", ciscoPortName.ToString, "'")
                        dtdd = dtPorts_Sync_CairsData.Select(findFilter)

                        If dtdd.Length > 0 Then
                            portSentToQueuetoProcess = True
                            portCardType = dtdd(0)(pd_Sync.Fn(Common.Schema.PortDetail.Fields.Card_Type))
                            startOp = dtdd(0)(pd_Sync.Fn(Common.Schema.PortDetail.Fields.Start_Option))
                            ' DataSame becomes True only when both the card type and the start
                            ' option equal the dumped values.
                            If portCardType = ciscoCardType And startOp = ciscoStartOp Then
                                portMatchFound = True
                            End If
                        End If


                        ''Add record to DB queue as not in sync.
                        ''The simpleqeue2table needs to read from a collection of details to insert, object, send off (in bulk)
                        If portSentToQueuetoProcess = True Then
                            ' A port found on both sides is always written, but it is counted only
                            ' when it differs.
                            rowGuid = System.Guid.NewGuid()
                            drSwitchSync_Port_SendToDB = dtSwitchSync_Port_Blank.NewRow
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.GUID)) = rowGuid
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.SwitchGUID)) = m_SwitchGUID
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.DataSame)) = portMatchFound
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.Port_Name)) = ciscoPortName
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.Card_Type)) = ciscoCardType
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.NewPortStart)) = ciscoStartOp
                            dtSwitchSync_Port_Blank.Rows.Add(drSwitchSync_Port_SendToDB)
                            ''Add the count of records pushed to the Queue. Track the count of records pushed and return 
                            If portMatchFound = False Then
                                outOfSyncCount += 1
                            End If
                        Else
                            ' A dumped port with no recorded match is written as False and
                            ' counted.
                            rowGuid = System.Guid.NewGuid()
                            drSwitchSync_Port_SendToDB = dtSwitchSync_Port_Blank.NewRow
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.GUID)) = rowGuid
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.SwitchGUID)) = m_SwitchGUID
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.DataSame)) = False
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.Port_Name)) = ciscoPortName
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.Card_Type)) = ciscoCardType
                            drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.NewPortStart)) = ciscoStartOp
                            dtSwitchSync_Port_Blank.Rows.Add(drSwitchSync_Port_SendToDB)
                            ''Add the count of records pushed to the Queue. Track the count of records pushed and return 
                            outOfSyncCount += 1
                        End If
                    Else
                        ''The simpleqeue2table needs to read from a collection of details to insert, object, send off (in bulk)
                        rowGuid = System.Guid.NewGuid()
                        ' When there is no recorded data at all, every dumped port is written as
                        ' False and counted.
                        drSwitchSync_Port_SendToDB = dtSwitchSync_Port_Blank.NewRow
                        drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.GUID)) = rowGuid
                        drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.SwitchGUID)) = m_SwitchGUID
                        drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.DataSame)) = False
                        drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.Port_Name)) = ciscoPortName
                        drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.Card_Type)) = ciscoCardType
                        drSwitchSync_Port_SendToDB(switchPortFieldByName.Fn(SwitchSync_CS2100_Port.Fields.NewPortStart)) = ciscoStartOp
                        dtSwitchSync_Port_Blank.Rows.Add(drSwitchSync_Port_SendToDB)
                        ''Add the count of records pushed to the Queue. Track the count of records pushed and return 
                        outOfSyncCount += 1
                    End If

                Next
            End If


            ''flush all queue
            UpdateSwitchSync_CS2100_PortTable(dtSwitchSync_Port_Blank)

            ' The count covers pass-one rows plus the pass-two rows whose DataSame is not True.
            Return outOfSyncCount

        Catch ex As UniqueException
            ' Item assignment is used here because the switch-not-found branch may already have
            ' added ErrorMsg, and a second Add of the same key would throw.
            p_modelState.HashTable.Item("ErrorMsg") = ex.Message
            Throw New UniqueException("Error in Do_Sync_CS2100_PerformPortSync, throwing error to WinServiceController", ex)
        Catch ex As Exception
            ' Other failures record their message and are wrapped in a plain Exception for the
            ' caller.
            p_modelState.HashTable.Add("ErrorMsg", ex.Message)
            Throw New Exception("Error in Do_Sync_CS2100_PerformPortSync, throwing error to WinServiceController", ex)

        End Try

    End Function

    ''' <summary>
    ''' Lists the sync rows for the switch whose id is in the "GUID" entry where DataSame is false
    ''' or NULL. This covers mismatched dumped ports and ports found only in the recorded data. The
    ''' DataSet is returned under "DataSet".
    ''' </summary>
    Private Sub Do_CS2100_LoadPort_OutOfSync(ByVal p_modelState As ModelState)
        Dim dh As New DisplayBuilderHelper
        Dim switchGuid As Guid = p_modelState.HashTable.Item("GUID")

        'Create Search Group
        Dim g As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])
        g.AddItemToSearch(New Unique.Utilities.Search.Item(SwitchSync_CS2100_Port.Fields.SwitchGUID.ToString, _
                "=", _
                switchGuid, _
                DbType.Guid, _
                "", _
                Unique.Utilities.Search.SimpleSqlFunctionType.None))

        ' The OR group is nested inside the AND group. The result is SwitchGUID = id AND (DataSame
        ' = false OR DataSame IS NULL).
        Dim g2 As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[OR])

        g2.AddItemToSearch(New Unique.Utilities.Search.Item(SwitchSync_CS2100_Port.Fields.DataSame.ToString, _
    "=", _
    "false", _
    DbType.Boolean, _
    "", _
    Unique.Utilities.Search.SimpleSqlFunctionType.None))

        g2.AddItemToSearch(New Unique.Utilities.Search.Item(SwitchSync_CS2100_Port.Fields.DataSame.ToString, _
        " IS ", _
        System.DBNull.Value, _
        DbType.Boolean, _
        "", _
        Unique.Utilities.Search.SimpleSqlFunctionType.None))
        g.AddGroupToSearch(g2)


        Dim s As String
        ' Port_Name is the default order. DoList_OrderByClause receives it with the model state,
        ' and its return value is the clause that is used.
        s = " ORDER BY " & SwitchSync_CS2100_Port.Fields.Port_Name.ToString
        Dim listDao As New DAOBase(Nothing)
        s = listDao.DoList_OrderByClause(p_modelState, s)

        'create & exectue query
        Dim ds As DataSet = dh.BuildDisplayDataByUserPrivileges("SwitchSync.List.CS2100PORTSYNC", m_UserPrivs, g, s, Nothing, Nothing, p_modelState, Nothing, Nothing)

        'Put in hash table
        p_modelState.HashTable.Item("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Lists only the rows whose DataSame is True. It uses the same display key as the out-of-sync
    ''' list, so both share one layout.
    ''' </summary>
    Private Sub Do_CS2100_LoadPort_InSync(ByVal p_modelState As ModelState)
        Dim dh As New DisplayBuilderHelper
        Dim switchGuid As Guid = p_modelState.HashTable.Item("GUID")

        'Create Search Group
        Dim g As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])
        g.AddItemToSearch(New Unique.Utilities.Search.Item(SwitchSync_CS2100_Port.Fields.SwitchGUID.ToString, _
                "=", _
                switchGuid, _
                DbType.Guid, _
                "", _
                Unique.Utilities.Search.SimpleSqlFunctionType.None))
        ' Pass-two rows that matched exactly are the only ones written with True.
        g.AddItemToSearch(New Unique.Utilities.Search.Item(SwitchSync_CS2100_Port.Fields.DataSame.ToString, _
                  "=", _
                  "True", _
                  DbType.Boolean, _
                  "", _
                  Unique.Utilities.Search.SimpleSqlFunctionType.None))

        Dim s As String
        s = " ORDER BY " & SwitchSync_CS2100_Port.Fields.Port_Name.ToString
        Dim listDao As New DAOBase(Nothing)
        s = listDao.DoList_OrderByClause(p_modelState, s)

        'create & execute query
        Dim ds As DataSet = dh.BuildDisplayDataByUserPrivileges("SwitchSync.List.CS2100PORTSYNC", m_UserPrivs, g, s, Nothing, Nothing, p_modelState, Nothing, Nothing)

        'Put in hash table
        p_modelState.HashTable.Item("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Always throws InvalidOperationException, whatever the model state holds.
    ''' </summary>
    Private Sub Do_CS2100_PortUpdateRecord(ByVal p_modelState As ModelState)
        Throw New InvalidOperationException("This data sync is no longer implemented. Use the new area.")
    End Sub

    ''' <summary>
    ''' Applies the sync rows for the switch in the "SwitchGUID" entry. If the switch has no sync
    ''' rows, nothing is saved, no status is set and no log is written.
    ''' </summary>
    Private Sub Do_CS2100_PortUpdateMutipleRecords(ByVal p_modelState As ModelState)
        Dim switchGuid As Guid
        Dim syncCs2100 As SwitchSync_CS2100_Port
        Dim portGroupGuid As Guid
        ' Stays 0 here and is passed as the entered count to SaveDataSyncLog.
        Dim enteredCount As Byte
        Dim dtSwitchSyncDataPort As DataTable

        switchGuid = p_modelState.HashTable.Item("SwitchGUID")
        syncCs2100 = New SwitchSync_CS2100_Port
        ''Get cisco records to be sycned
        dtSwitchSyncDataPort = GetSwitchSync_CS2100_Port_SwitchGUID(switchGuid)
        enteredCount = 0

        If dtSwitchSyncDataPort.Rows.Count > 0 Then
            ''get prerequisit
            Do_GetPortGroup(p_modelState)
            ' Do_GetPortGroup leaves a group id under "GUID". It becomes the group of every port
            ' detail row created by the save.
            portGroupGuid = p_modelState.HashTable.Item("GUID")
            ''Process multiple ports
            CS2100_SavePortMultipleRecords(p_modelState, dtSwitchSyncDataPort, switchGuid, portGroupGuid)
            ''Notify end of sync process
            p_modelState.HashTable.Item("StatusCode") = DTO.Table.SwitchRequest.ProcessStatus.Completed

            SaveDataSyncLog(p_modelState, switchGuid, dtSwitchSyncDataPort.Rows.Count, enteredCount)
        End If
    End Sub

    ''' <summary>
    ''' Processes every sync row of the switch, including rows already marked as the same. For each
    ''' row it finds the recorded port with the same name and overwrites its card type and start
    ''' option, or adds a new port to the given group. It then logs a text summary and marks the
    ''' sync row True. All three tables are written only after the loop.
    ''' </summary>
    Private Sub CS2100_SavePortMultipleRecords(ByVal portmodelState As ModelState, _
        ByVal dtSwitchSyncDataPort As DataTable, _
        ByVal switchGUID As Guid, _
        ByVal portGroupGUID As Guid)

        Dim switchSyncCiscoDataPort As SwitchSync_CS2100_Port = New SwitchSync_CS2100_Port
        Dim drCleanDetailsRecord As DataRow
        Dim dpd As Common.Schema.PortDetail = New Common.Schema.PortDetail
        Dim dtPortGroups As DataTable = GetPortGroup_SwitchGUID(switchGUID)
        Dim dtCairsDataPort As DataTable = GetPortDetailsCairsData(dtPortGroups)
        Dim drPortDetailCisco, drPortDetails As DataRow
        Dim pdRecord As String
        Dim ssiDataLog As SwitchSyncImportLog = New SwitchSyncImportLog
        Dim dtssiDatalog_Blank As DataTable = GetBlankSwitchSyncImportLog_DAO()
        Dim drssiLog_Blank As DataRow
        Dim PDC_Match As Boolean
        ' Looked up once from m_UserPrivs, so the privileges must have been set before this call.
        Dim portChanges_UserName As DTO.Table.UserLookup.DTOBasic = GetUserDetails(m_UserPrivs.UserGUID)
        ' Every log row gets 0 as its SyncType.
        Dim portAction As Byte = 0
        Dim s As String = ""


        ''get cleandetails recd fn and iterate through all of the throughput GUIDS on the GridView
        For Each drCleanDetailsRecord In dtSwitchSyncDataPort.Rows
            Dim cleanportName As String = drCleanDetailsRecord(switchSyncCiscoDataPort.Fn(SwitchSync_CS2100_Port.Fields.Port_Name))

            ''look for pdRecord = cleanPort
            PDC_Match = False
            ' A linear scan over the recorded ports that stops at the first name match.
            For Each drPortDetailCisco In dtCairsDataPort.Rows
                pdRecord = drPortDetailCisco(dpd.Fn(Common.Schema.PortDetail.Fields.Port_Name))

                ''access row where cleanPort = dataPort
                If cleanportName = pdRecord Then
                    PDC_Match = True
                    ' The sync row's NewPortStart value becomes the port's Start_Option.
                    drPortDetailCisco(dpd.Fn(Common.Schema.PortDetail.Fields.Card_Type)) = drCleanDetailsRecord(switchSyncCiscoDataPort.Fn(SwitchSync_CS2100_Port.Fields.Card_Type))
                    drPortDetailCisco(dpd.Fn(Common.Schema.PortDetail.Fields.Start_Option)) = drCleanDetailsRecord(switchSyncCiscoDataPort.Fn(SwitchSync_CS2100_Port.Fields.NewPortStart))

                    Dim pdName As String = drPortDetailCisco(dpd.Fn(Common.Schema.PortDetail.Fields.Port_Name))

                    Dim pdCardNames As String
                    Dim pdCardValue As Integer = drPortDetailCisco(dpd.Fn(Common.Schema.PortDetail.Fields.Card_Type))
                    ' This takes the name at the value's position in the value-ordered name array.
                    ' It gives the matching name only while the enum's values run 0, 1, 2 and so
                    ' on without gaps. A value past the last index throws.
                    pdCardNames = System.Enum.GetNames(GetType(Common.Schema.PortDetail.CardType)).GetValue(pdCardValue).ToString

                    Dim pdStartOp As String = drPortDetailCisco(dpd.Fn(Common.Schema.PortDetail.Fields.Start_Option))

                    Dim pdstartOpName As String
                    ' The same Start_Option column is read as a string for the log and converted
                    ' to an integer to look up its enum name.
                    Dim pdstartOpValue As Integer = drPortDetailCisco(dpd.Fn(Common.Schema.PortDetail.Fields.Start_Option))
                    pdstartOpName = System.Enum.GetNames(GetType(Common.Schema.PortDetail.StartOption)).GetValue(pdstartOpValue).ToString

                    Dim tempLock As Boolean = drPortDetailCisco(dpd.Fn(Common.Schema.PortDetail.Fields.IsLocked))

                    ' The log text names Start_Option twice: first its stored value, then its enum
                    ' name.
                    s = Common.Schema.PortDetail.Fields.Port_Name.ToString & " = " & pdName
                    s &= ", " & Common.Schema.PortDetail.Fields.Card_Type.ToString & " = " & pdCardNames
                    s &= ", " & Common.Schema.PortDetail.Fields.Start_Option.ToString & " = " & pdStartOp
                    s &= ", " & Common.Schema.PortDetail.Fields.Start_Option.ToString & " = " & pdstartOpName
                    s &= ", " & Common.Schema.PortDetail.Fields.IsLocked.ToString & " = " & tempLock.ToString

                    Exit For
                End If
            Next

            ''port not found, so create a new record for the port group
            If PDC_Match = False Then
                ' A port with no recorded match becomes a new unlocked row in the recorded port
                ' table, under the given group.
                drPortDetails = dtCairsDataPort.NewRow()
                drPortDetails(dpd.Fn(Common.Schema.PortDetail.Fields.GUID)) = System.Guid.NewGuid
                drPortDetails(dpd.Fn(Common.Schema.PortDetail.Fields.PortGroupGUID)) = portGroupGUID
                drPortDetails(dpd.Fn(Common.Schema.PortDetail.Fields.Port_Name)) = drCleanDetailsRecord(switchSyncCiscoDataPort.Fn(SwitchSync_CS2100_Port.Fields.Port_Name))
                drPortDetails(dpd.Fn(Common.Schema.PortDetail.Fields.Card_Type)) = drCleanDetailsRecord(switchSyncCiscoDataPort.Fn(SwitchSync_CS2100_Port.Fields.Card_Type))
                drPortDetails(dpd.Fn(Common.Schema.PortDetail.Fields.Start_Option)) = drCleanDetailsRecord(switchSyncCiscoDataPort.Fn(SwitchSync_CS2100_Port.Fields.NewPortStart))
                ' This replaces the value copied on the previous line, so a newly created port
                ' always stores UserDefined as its start option.
                drPortDetails(dpd.Fn(Common.Schema.PortDetail.Fields.Start_Option)) = Common.Schema.PortDetail.StartOption.UserDefined
                drPortDetails(dpd.Fn(Common.Schema.PortDetail.Fields.IsLocked)) = False
                dtCairsDataPort.Rows.Add(drPortDetails)

                Dim pdName As String = drPortDetails(dpd.Fn(Common.Schema.PortDetail.Fields.Port_Name))

                Dim pdCardNames As String
                Dim pdCardValue As Integer = drPortDetails(dpd.Fn(Common.Schema.PortDetail.Fields.Card_Type))
                pdCardNames = System.Enum.GetNames(GetType(Common.Schema.PortDetail.CardType)).GetValue(pdCardValue).ToString

                Dim pdStartOp As String = drPortDetails(dpd.Fn(Common.Schema.PortDetail.Fields.Start_Option))

                Dim pdstartOpName As String
                Dim pdstartOpValue As Integer = drPortDetails(dpd.Fn(Common.Schema.PortDetail.Fields.Start_Option))
                pdstartOpName = System.Enum.GetNames(GetType(Common.Schema.PortDetail.StartOption)).GetValue(pdstartOpValue).ToString

                Dim tempLock As Boolean = drPortDetails(dpd.Fn(Common.Schema.PortDetail.Fields.IsLocked))

                s = Common.Schema.PortDetail.Fields.Port_Name.ToString & " = " & pdName
                s &= ", " & Common.Schema.PortDetail.Fields.Card_Type.ToString & " = " & pdCardNames
                s &= ", " & Common.Schema.PortDetail.Fields.Start_Option.ToString & " = " & pdStartOp
                s &= ", " & Common.Schema.PortDetail.Fields.Start_Option.ToString & " = " & pdstartOpName
                s &= ", " & Common.Schema.PortDetail.Fields.IsLocked.ToString & " = " & tempLock.ToString

            End If

            ''BUILD SWITCHSYNC IMPORT LOG RECORD
            ''GUID, Switch GUID, porttype, datetime , username, details
            drssiLog_Blank = dtssiDatalog_Blank.NewRow
            ' One log row is written per sync row, stamped with the local time and the looked-up
            ' user name. Its details hold the summary text built above.
            drssiLog_Blank(ssiDataLog.Fn(SwitchSyncImportLog.Fields.GUID)) = Guid.NewGuid
            drssiLog_Blank(ssiDataLog.Fn(SwitchSyncImportLog.Fields.SwitchGuid)) = switchGUID
            drssiLog_Blank(ssiDataLog.Fn(SwitchSyncImportLog.Fields.SyncType)) = portAction
            drssiLog_Blank(ssiDataLog.Fn(SwitchSyncImportLog.Fields.Date_Time)) = Now
            drssiLog_Blank(ssiDataLog.Fn(SwitchSyncImportLog.Fields.User_Name)) = portChanges_UserName.UserName
            drssiLog_Blank(ssiDataLog.Fn(SwitchSyncImportLog.Fields.DataImported)) = s
            dtssiDatalog_Blank.Rows.Add(drssiLog_Blank)

            ''update CS2100Port_Sync table - IsSync. Save this data after the for each loop for all records
            drCleanDetailsRecord(switchSyncCiscoDataPort.Fn(SwitchSync_CS2100_Port.Fields.DataSame)) = True
        Next

        ''update the details back
        UpdateSwitchSync_CS2100_PortTable(dtSwitchSyncDataPort)
        ' After the sync rows are written, the changed and added port details are saved, followed
        ' by the import log rows.
        SavePortDetailChanges(dtCairsDataPort)
        SaveSwitchSyncImportLogChanges_DAO(dtssiDatalog_Blank)
    End Sub

    Private Sub Do_CS2100_PortDeleteRecords(ByVal p_modelState As ModelState)

    End Sub

#End Region
End Class
