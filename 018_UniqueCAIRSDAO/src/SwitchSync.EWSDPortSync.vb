' Compares the ports stored for an EWSD switch with the ports parsed from that switch's dump,
' stages the differences, and later writes chosen staged rows back into the port details with an
' import log. Do_EWSD_Sync_PerformPortSync finds or creates the switch's IMPORT port group, loads
' stored port details and dump rows, clears and rebuilds the staging table, and returns how many
' ports differ. Do_EWSD_PortUpdateRecord saves one edited record set passed in a DataSet.
' Do_EWSD_PortUpdateMutipleRecords resolves the IMPORT group through Do_GetPortGroup and hands
' staged rows to EWSD_SavePortMultipleRecords. State passes between these methods through
' p_modelState.HashTable keys and m_SwitchGUID, and sync type 100 is used throughout.
Imports System.Runtime.InteropServices
Imports Unique.Cairs.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.DAO.SwitchReportParser
Imports Unique.DTO.Table.SwitchRequest
Imports Unique.DTO.Table
Imports Unique.DAO.Table
Imports Unique.Utilities

Public Partial Class SwitchSync
    Implements IDAOHandler


#Region "EWSD Sync "

#Region "Sync - Perform Port Sync"
    ''' <summary>
    ''' Builds the staging table in two passes and returns the count of differences: stored ports
    ''' absent from the dump, dump ports absent from storage, and dump ports whose card type or
    ''' start type differ. Example: stored A and B, dump B (same values) and C gives rows A
    ''' (InDumpFile DBNull), B (True) and C (False), and returns 2.
    ''' </summary>
    Private Function Do_EWSD_Sync_PerformPortSync(p_modelState As Utilities.ModelState) As Long

        Try

            Dim dtSwitchSyncLogPort As DataTable

            Dim itemcount As Long

            ' Port groups of the current switch; this table is also the one CreateNewImportGroup
            ' appends to and the one the port details are loaded from.
            dtSwitchSyncLogPort = GetPortGroup_SwitchGUID(m_SwitchGUID)

            Dim cairsPortDetail As Schema.PortGroup = New Schema.PortGroup()
            Dim CairsPortsData As Schema.PortDetail = New Schema.PortDetail()
            Dim newRowGuid As Guid
            Dim GetportGroupInDB As String
            Dim ImportGroupGuid As Guid
            'Check if the port groups  in db is import if not create a new group called import

            If dtSwitchSyncLogPort.Rows.Count > 0 Then
                ' The name check uses UCase, so "Import" or "import" also matches, and the first
                ' match ends the search.
                For Each drSwitchSync As DataRow In dtSwitchSyncLogPort.Rows

                    GetportGroupInDB = CType(drSwitchSync(cairsPortDetail.Fn(Schema.PortGroup.Fields.Port_Group_Name)), String)
                    If UCase(GetportGroupInDB) = "IMPORT" Then
                        'need to get teh guid for the assign port form the folder otherwise create it.
                        ImportGroupGuid = CType(drSwitchSync(cairsPortDetail.Fn(Schema.PortGroup.Fields.GUID)), Guid)
                        Exit For
                    End If
                Next
            End If
            'If ImportGroupGuid is Nothing the create a new group in the database
            If ImportGroupGuid = Guid.Empty Then
                ' The new group row is added to dtSwitchSyncLogPort itself, so the table passed to
                ' GetPortDetailsCairsData next already contains it.
                ImportGroupGuid = CreateNewImportGroup(dtSwitchSyncLogPort, m_SwitchGUID)

            End If

            'DBA-604 - Performance issues in sync process - Optimize two queries 
            Dim dtcairsPort = GetPortDetailsCairsData(dtSwitchSyncLogPort)


            Dim cairsSwitch As Schema.Switch = New Schema.Switch()

            'Do_GetOutOfSyncCount code 

            Dim dtSwitch As DataTable = GetSwitch_GUID(m_SwitchGUID)
            Dim SwitchType As Byte
            ' The switch row supplies its Switch_Type, which selects the dump data to load.
            If dtSwitch.Rows.Count > 0 Then
                Dim drSwitch As DataRow = dtSwitch.Rows(0)
                SwitchType = CType(drSwitch(cairsSwitch.Fn(Schema.Switch.Fields.Switch_Type)), Byte)
            Else
                ' The message is recorded before throwing; the UniqueException handler below
                ' assigns ErrorMsg by indexer, so the key already being present there does not
                ' fail.
                p_modelState.HashTable.Add("ErrorMsg", "Switch not found.")
                Throw New Utilities.UniqueException("Switch not found.")
            End If


            ' Sync type 100 is the value this file uses for every port sync operation.
            Dim SyncType As Byte = 100
            Dim dtSwitchSyncData As DataTable = GetSwitchDumpData(m_SwitchGUID, SwitchType, SyncType)

            ' Staging rows are cleared before the dump is checked, so when no dump exists the
            ' method returns 0 and leaves staging empty.
            DeleteAllSwitchSync_EWSD_Port_SwitchGUIDCommand()

            If dtSwitchSyncData Is Nothing Then
                Return 0

            End If


            ' An empty table with the staging schema; every row built below is added here and
            ' saved in one call at the end.
            Dim dtSwitchSyncDataPort As DataTable = GetSwitchSync_EWSD_Port_Blank()
            Dim SwitchSyncDataPort As SwitchSync_EWSD_Port = New SwitchSync_EWSD_Port()


            ' First pass: each stored port is looked up in the dump, and only the ones not found
            ' are staged here.
            If dtcairsPort.Rows.Count > 0 Then
                For Each drCairsport As DataRow In dtcairsPort.Rows
                    Dim CairsPort As String = drCairsport(CairsPortsData.Fn(Schema.PortDetail.Fields.Port_Name))
                    Dim CairsCardType As Byte = drCairsport(CairsPortsData.Fn(Schema.PortDetail.Fields.Card_Type))
                    Dim CairsStartType As String = drCairsport(CairsPortsData.Fn(Schema.PortDetail.Fields.StartTypeString))
                    If dtSwitchSyncData.Rows.Count > 0 Then
                        Dim CairsPortFound As Boolean = False
                        ' Builds a DataTable.Select expression of the form "[Port]= 'name'", where
                        ' the column name is the name of the parser's Port output field.
                        Dim filterCDExpr As String = "[" & SwitchReportParser.EWSD.EQN.OutputFields.Port.ToString & "]= '" & CairsPort.ToString & "'"
                        Dim drfiltered As DataRow() = dtSwitchSyncData.Select(filterCDExpr)

                        If drfiltered.Length > 0 Then
                            CairsPortFound = True
                        End If
                        ' A stored port not in the dump is staged with InDumpFile set to DBNull
                        ' and counted as out of sync.
                        If CairsPortFound = False Then

                            newRowGuid = Guid.NewGuid()
                            Dim drNewSwitchSyncPort As DataRow = dtSwitchSyncDataPort.NewRow()
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.GUID)) = newRowGuid
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.SwitchGUID)) = m_SwitchGUID
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.InDumpFile)) = DBNull.Value
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.Port_Name)) = CairsPort
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.Card_Type)) = CairsCardType
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.StartType)) = CairsStartType
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.DataSame)) = CByte(0)


                            dtSwitchSyncDataPort.Rows.Add(drNewSwitchSyncPort)
                            itemcount = itemcount + 1
                        End If
                    Else

                        ' With an empty dump, every stored port is staged as missing from the dump
                        ' and counted.
                        newRowGuid = Guid.NewGuid()
                        Dim drNewSwitchSyncPort As DataRow = dtSwitchSyncDataPort.NewRow()

                        drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.GUID)) = newRowGuid
                        drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.SwitchGUID)) = m_SwitchGUID
                        drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.InDumpFile)) = DBNull.Value
                        drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.Port_Name)) = CairsPort
                        drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.Card_Type)) = CairsCardType
                        drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.StartType)) = CairsStartType
                        drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.DataSame)) = CByte(0)

                        dtSwitchSyncDataPort.Rows.Add(drNewSwitchSyncPort)

                        itemcount = itemcount + 1
                    End If
                Next
            End If


            ' Second pass: every dump row is staged, whether or not the port is stored.
            If dtSwitchSyncData.Rows.Count > 0 Then
                For Each drReport As DataRow In dtSwitchSyncData.Rows
                    ' Dump columns are read by position: 0 is the port name, 2 the card type and 3
                    ' the start type; column 1 is not read.
                    Dim reportPort As String = drReport(0)
                    Dim reportCardtype As Byte = drReport(2)
                    Dim reportStartUp As String = drReport(3)
                    If dtcairsPort.Rows.Count > 0 Then
                        Dim ReportPortFound As Boolean = False
                        Dim StartTypeFound As Boolean = False
                        Dim filterEQNExpr As String = _
                                "[" & Schema.PortDetail.Fields.Port_Name.ToString & "]= '" & reportPort.ToString & "'"
                        Dim drfiltered As DataRow() = dtcairsPort.Select(filterEQNExpr)
                        If drfiltered.Length > 0 Then
                            ReportPortFound = True
                            Dim CairsCardType As Byte = drfiltered(0)(CairsPortsData.Fn(Schema.PortDetail.Fields.Card_Type))
                            Dim CairsStartType As String = drfiltered(0)(CairsPortsData.Fn(Schema.PortDetail.Fields.StartTypeString))

                            ' A stored port counts as matching only when both card type and start
                            ' type equal the dump values.
                            If CairsCardType = reportCardtype And CairsStartType = reportStartUp Then
                                StartTypeFound = True
                            End If
                        End If

                        ' A port present in both is staged with InDumpFile carrying the match
                        ' result and is counted only when the values differ.
                        If ReportPortFound Then

                            newRowGuid = Guid.NewGuid()
                            Dim drNewSwitchSyncPort As DataRow = dtSwitchSyncDataPort.NewRow()
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.GUID)) = newRowGuid
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.SwitchGUID)) = m_SwitchGUID
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.InDumpFile)) = StartTypeFound
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.Port_Name)) = reportPort
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.Card_Type)) = reportCardtype
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.StartType)) = reportStartUp
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.DataSame)) = CByte(0)
                            dtSwitchSyncDataPort.Rows.Add(drNewSwitchSyncPort)
                            If StartTypeFound = False Then
                                itemcount = itemcount + 1
                            End If
                        Else
                            ' A dump port with no stored counterpart is staged with InDumpFile
                            ' False and counted.
                            newRowGuid = Guid.NewGuid()
                            Dim drNewSwitchSyncPort As DataRow = dtSwitchSyncDataPort.NewRow()
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.GUID)) = newRowGuid
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.SwitchGUID)) = m_SwitchGUID
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.InDumpFile)) = False
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.Port_Name)) = reportPort
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.Card_Type)) = reportCardtype
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.StartType)) = reportStartUp
                            drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.DataSame)) = CByte(0)
                            dtSwitchSyncDataPort.Rows.Add(drNewSwitchSyncPort)
                            itemcount = itemcount + 1
                        End If


                    Else

                        ' With no stored ports at all, every dump port is staged with InDumpFile
                        ' False and counted.
                        newRowGuid = Guid.NewGuid()
                        Dim drNewSwitchSyncPort As DataRow = dtSwitchSyncDataPort.NewRow()
                        drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.GUID)) = newRowGuid
                        drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.SwitchGUID)) = m_SwitchGUID
                        drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.InDumpFile)) = False
                        drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.Port_Name)) = reportPort
                        drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.Card_Type)) = reportCardtype
                        drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.StartType)) = reportStartUp
                        drNewSwitchSyncPort(SwitchSyncDataPort.Fn(Schema.SwitchSync_EWSD_Port.Fields.DataSame)) = CByte(0)
                        dtSwitchSyncDataPort.Rows.Add(drNewSwitchSyncPort)
                        itemcount = itemcount + 1

                    End If
                Next
            End If


            ' All rows from both passes are written together.
            UpdateSwitchSync_EWSD_PortTable(dtSwitchSyncDataPort)


            Return itemcount

        Catch ex As UniqueException


            ' The ErrorMsg key is set by indexer here because the switch-not-found path has
            ' already added it; the error is then wrapped and rethrown to the caller.
            p_modelState.HashTable("ErrorMsg") = ex.Message
            Throw New UniqueException("Error in Do_Sync_PerformPortSync, throwing error to WinServiceController", ex)
        Catch ex As Exception

            p_modelState.HashTable.Add("ErrorMsg", ex.Message)
            Throw New Exception("Error in Do_Sync_PerformPortSync, throwing error to WinServiceController", ex)

        End Try

    End Function

    ''' <summary>
    ''' Appends an IMPORT group row for the switch to the caller's port group table, saves that
    ''' table, and returns the new group GUID; only GUID, SwitchGUID and Port_Group_Name are set on
    ''' the row.
    ''' </summary>
    Private Function CreateNewImportGroup(ByVal dtcairsPortGroup As DataTable, ByVal SwitchGUID As Guid) As Guid


        Dim cairsPortDetail As Schema.PortGroup = New Schema.PortGroup()
        Dim groupGuid As Guid = Guid.NewGuid()
        Dim drPortGroup As DataRow = dtcairsPortGroup.NewRow()
        drPortGroup(cairsPortDetail.Fn(Schema.PortGroup.Fields.GUID)) = groupGuid
        drPortGroup(cairsPortDetail.Fn(Schema.PortGroup.Fields.SwitchGUID)) = SwitchGUID
        drPortGroup(cairsPortDetail.Fn(Schema.PortGroup.Fields.Port_Group_Name)) = "IMPORT"
        drPortGroup(cairsPortDetail.Fn(Schema.PortGroup.Fields.Port_Group_Name)) = "IMPORT"
        dtcairsPortGroup.Rows.Add(drPortGroup)

        SaveNewImportGroup(dtcairsPortGroup)

        Return groupGuid


    End Function

    ''' <summary>
    ''' Same IMPORT group lookup as in the sync, but it takes the switch GUID from
    ''' HashTable("SwitchGUID") and returns the group GUID under the "GUID" key.
    ''' </summary>
    Private Sub Do_GetPortGroup(p_modelState As Utilities.ModelState)

        Dim SwitchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
        Dim GetportGroupInDB As String

        Dim ImportGroupGuid As Guid
        Dim dtSwitchSyncLogPort = GetPortGroup_SwitchGUID(SwitchGUID)


        ' An empty table skips the search, so the Guid.Empty check below creates the group.
        If dtSwitchSyncLogPort.Rows.Count > 0 Then
            Dim cairsPortDetail As Schema.PortGroup = New Schema.PortGroup()
            For Each drSwitchSync As DataRow In dtSwitchSyncLogPort.Rows

                GetportGroupInDB = CType(drSwitchSync(cairsPortDetail.Fn(Schema.PortGroup.Fields.Port_Group_Name)), String)
                If UCase(GetportGroupInDB) = "IMPORT" Then
                    'need to get teh guid for the assign port form the folder otherwise create it.
                    ImportGroupGuid = CType(drSwitchSync(cairsPortDetail.Fn(Schema.PortGroup.Fields.GUID)), Guid)
                    Exit For
                End If
            Next
        End If
        'If ImportGroupGuid is Nothing the create a new group in the database
        If ImportGroupGuid = Guid.Empty Then
            ImportGroupGuid = CreateNewImportGroup(dtSwitchSyncLogPort, SwitchGUID)

        End If


        ' Added with HashTable.Add, so this runs once per model state;
        ' Do_EWSD_PortUpdateMutipleRecords reads the key right after calling this.
        p_modelState.HashTable.Add("GUID", ImportGroupGuid)

    End Sub
    ''' <summary>
    ''' Saves an edited port detail table and staging table taken from HashTable("DataSet"), logs
    ''' the import, then records the completion status and the remaining out-of-sync count for
    ''' Do_SaveDumpInfoToSwitchSyncLog_EWSD.
    ''' </summary>
    Private Sub Do_EWSD_PortUpdateRecord(p_modelState As Utilities.ModelState)
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)

        Dim dataCollectionsInfo As Schema.PortDetail = New Schema.PortDetail
        ' Both tables are found in the DataSet by their schema table names, so the caller has to
        ' name them that way.
        Dim dtDataCollectionsInfo As DataTable = ds.Tables(dataCollectionsInfo.TableName)

        Dim dtSwitchDump As New Schema.SwitchSync_EWSD_Port()
        Dim dtSwitchDumpTable As DataTable = ds.Tables(dtSwitchDump.TableName)

        ' The switch GUID comes from the first staging row, so the staging table needs at least
        ' one row or this line throws.
        Dim item As DataRow = dtSwitchDumpTable.Rows(0)
        Dim SwitchGUID As Guid = CType(item(dtSwitchDump.Fn(Schema.SwitchSync_EWSD_Port.Fields.SwitchGUID)), Guid)
        Dim SyncType As Byte = 100
        ' Switch type is fixed at 1 for this EWSD path and is passed on through the HashTable.
        Dim switchType As Byte = 1

        p_modelState.HashTable.Add("switchType", switchType)
        ' Port details are saved before the staging table, and both are saved before the import
        ' log and out-of-sync count are taken.
        SavePortDetailChanges(dtDataCollectionsInfo)
        UpdateSwitchSync_EWSD_PortTable(dtSwitchDumpTable)

        p_modelState.HashTable.Add("SyncType", SyncType)
        p_modelState.HashTable.Add("SwitchGUID", SwitchGUID)
        p_modelState.HashTable.Add("DataTable", dtDataCollectionsInfo)

        ' Do_AddToImportLog reads the SyncType, SwitchGUID and DataTable keys added just above.
        Do_AddToImportLog(p_modelState)


        Dim outOfSync As Integer = GetOutOfSyncCount(SwitchGUID, SyncType)

        ' One less than the returned count is stored; for example a count of 5 is stored as 4.
        p_modelState.HashTable.Add("OutofSyncCount", outOfSync - 1)
        p_modelState.HashTable.Add("StatusCode", DTO.Table.SwitchRequest.ProcessStatus.Completed)
        ' Each call gets a fresh RequestId.
        p_modelState.HashTable.Add("RequestId", Guid.NewGuid())


        Do_SaveDumpInfoToSwitchSyncLog_EWSD(p_modelState)


    End Sub
    ''' <summary>
    ''' Applies every staged port row for the switch from HashTable("SwitchGUID") to the port
    ''' details; when there are no staged rows nothing is saved or logged.
    ''' </summary>
    Private Sub Do_EWSD_PortUpdateMutipleRecords(p_modelState As Utilities.ModelState)


        Dim SwitchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
        Dim cairsPortsData As Schema.SwitchSync_EWSD_Port = New Schema.SwitchSync_EWSD_Port()

        Dim dtSwitchSyncDataPort As DataTable = GetMultiSwitchSync_EWSD_Port_DAO(SwitchGUID)
        Dim SyncType As Byte = 100
        If dtSwitchSyncDataPort.Rows.Count > 0 Then
            ' Do_GetPortGroup has to run first because it puts the IMPORT group GUID under the
            ' "GUID" key read on the next line, creating the group if needed.
            Do_GetPortGroup(p_modelState)
            Dim portGroupGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)
            EWSD_SavePortMultipleRecords(p_modelState, dtSwitchSyncDataPort, SwitchGUID, portGroupGUID)
            ' Assigned by indexer, so an existing StatusCode value is overwritten rather than
            ' causing a failure.
            p_modelState.HashTable("StatusCode") = DTO.Table.SwitchRequest.ProcessStatus.Completed
            ' The logged count is the number of staged rows applied.
            SaveDataSyncLog(p_modelState, SwitchGUID, dtSwitchSyncDataPort.Rows.Count, SyncType)

        End If


    End Sub
    ''' <summary>
    ''' For each staged row, updates the stored port with the same name or adds a new one to the
    ''' IMPORT group, writes one import log row describing the result, and marks the staged row as
    ''' present in the dump; the three tables are saved after the loop.
    ''' </summary>
    Private Sub EWSD_SavePortMultipleRecords(ByVal portmodelState As Utilities.ModelState, _
                                ByVal dtSwitchSyncDataPort As DataTable, _
                                ByVal switchGUID As Guid, _
                                ByVal portGroupGUID As Guid)
        Dim cairsPortsData As Schema.SwitchSync_EWSD_Port = New Schema.SwitchSync_EWSD_Port()
        Dim CairsPorts As String


        Dim cairsPortsDetailData As Schema.PortDetail = New Schema.PortDetail()
        'DBA-604 - Performance issues in sync process - Optimize two queries 
        Dim dtcairsPort As DataTable = GetPortGroup_SwitchGUID(switchGUID)
        ' Port details are reloaded from the switch's port groups so that existing ports are
        ' updated in place and new rows are added to the same table.
        Dim dtcairsPortDetail = GetPortDetailsCairsData(dtcairsPort)

        Dim cairsPort As String
        Dim SwitchSyncLog As Schema.SwitchSyncImportLog = New Schema.SwitchSyncImportLog()
        Dim dtSwitchLogData As DataTable = GetBlankSwitchSyncImportLog_DAO()
        Dim drSwitchSyncLogdetail As DataRow
        Dim CairsPortFound As Boolean
        ' The current user's name is looked up once and written into every log row.
        Dim dtUser As Unique.DTO.Table.UserLookup.DTOBasic = GetUserDetails(Me.m_UserPrivs.UserGUID)
        Dim SyncType As Byte = 100
        ' NewValue is reassigned in both the update branch and the insert branch, so each log row
        ' describes only its own port.
        Dim NewValue As String = ""

        ' Each staged row is compared with every port detail row by exact, case-sensitive name.
        For Each drSwitchSync As DataRow In dtSwitchSyncDataPort.Rows
            CairsPorts = CType(drSwitchSync(cairsPortsData.Fn(Schema.SwitchSync_EWSD_Port.Fields.Port_Name)), String)

            CairsPortFound = False

            For Each drCairsPorts As DataRow In dtcairsPortDetail.Rows
                cairsPort = CType(drCairsPorts(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.Port_Name)), String)

                If CairsPorts = cairsPort Then

                    CairsPortFound = True
                    ' Only card type and start type are copied from the staged row; Start_Option
                    ' and OverridePortDefault keep their stored values.
                    drCairsPorts(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.Card_Type)) = drSwitchSync(cairsPortsData.Fn(Schema.SwitchSync_EWSD_Port.Fields.Card_Type))
                    drCairsPorts(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.StartTypeString)) = drSwitchSync(cairsPortsData.Fn(Schema.SwitchSync_EWSD_Port.Fields.StartType))

                    Dim cairsPortName As String = CType(drCairsPorts(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.Port_Name)), String)
                    Dim cards As Integer = CType(drCairsPorts(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.Card_Type)), Integer)
                    ' Looks up the enum name by array position, which equals the value only when
                    ' the CardType values run 0, 1, 2 and so on; for example Card_Type 2 gives the
                    ' third name, and an out-of-range value throws.
                    Dim CardType As String = System.Enum.GetNames(GetType(Schema.PortDetail.CardType)).GetValue(cards).ToString()
                    Dim StartTypeName As String = CType(drCairsPorts(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.StartTypeString)), String)
                    ' Start_Option is turned into a name the same way, by position in the
                    ' StartOption names.
                    Dim starts As Integer = CType(drCairsPorts(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.Start_Option)), Integer)
                    Dim StartType As String = System.Enum.GetNames(GetType(Schema.PortDetail.StartOption)).GetValue(starts).ToString()

                    Dim OverrideStartTypeName As Boolean = CType(drCairsPorts(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.OverridePortDefault)), Boolean)


                    ' Builds the log text, for example "Port_Name = P1, Card_Type = <name>,
                    ' StartTypeString = <text>, Start_Option = <name>, OverridePortDefault =
                    ' False".
                    NewValue = Schema.PortDetail.Fields.Port_Name.ToString & " = " & cairsPortName
                    NewValue = NewValue & ", " & Schema.PortDetail.Fields.Card_Type.ToString & " = " & CardType
                    NewValue = NewValue & ", " & Schema.PortDetail.Fields.StartTypeString.ToString & " = " & StartTypeName
                    NewValue = NewValue & ", " & Schema.PortDetail.Fields.Start_Option.ToString & " = " & StartType
                    NewValue = NewValue & ", " & Schema.PortDetail.Fields.OverridePortDefault.ToString & " = " & OverrideStartTypeName.ToString

                    ' Only the first stored port with a matching name is updated.
                    Exit For

                End If
            Next
            If Not CairsPortFound Then


                ' A staged port with no stored match becomes a new port detail in the IMPORT group
                ' resolved by the caller.
                Dim drNewPortDetail As DataRow = dtcairsPortDetail.NewRow()


                drNewPortDetail(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.GUID)) = Guid.NewGuid()
                drNewPortDetail(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.PortGroupGUID)) = portGroupGUID
                drNewPortDetail(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.Port_Name)) = drSwitchSync(cairsPortsData.Fn(Schema.SwitchSync_EWSD_Port.Fields.Port_Name))
                drNewPortDetail(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.Card_Type)) = drSwitchSync(cairsPortsData.Fn(Schema.SwitchSync_EWSD_Port.Fields.Card_Type))

                drNewPortDetail(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.StartTypeString)) = drSwitchSync(cairsPortsData.Fn(Schema.SwitchSync_EWSD_Port.Fields.StartType))

                ' New ports start with Start_Option OFF and OverridePortDefault False.
                drNewPortDetail(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.Start_Option)) = Schema.PortDetail.StartOption.OFF
                drNewPortDetail(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.OverridePortDefault)) = False
                dtcairsPortDetail.Rows.Add(drNewPortDetail)


                ' The log text for a new port is built from the row just added, with the same
                ' format and enum-name lookup as the update branch.
                Dim DCPort As String = CType(drNewPortDetail(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.Port_Name)), String)
                Dim DCcards As Integer = CType(drNewPortDetail(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.Card_Type)), Integer)
                Dim DCCardType As String = System.Enum.GetNames(GetType(Schema.PortDetail.CardType)).GetValue(DCcards).ToString()
                Dim DCStartTypeName As String = CType(drNewPortDetail(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.StartTypeString)), String)
                Dim DCstarts As Integer = CType(drNewPortDetail(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.Start_Option)), Integer)
                Dim DCStartType As String = System.Enum.GetNames(GetType(Schema.PortDetail.StartOption)).GetValue(DCstarts).ToString()

                Dim DCOverrideStartTypeName As Boolean = CType(drNewPortDetail(cairsPortsDetailData.Fn(Schema.PortDetail.Fields.OverridePortDefault)), Boolean)

                'Log when adding a new port
                NewValue = Schema.PortDetail.Fields.Port_Name.ToString & " = " & DCPort
                NewValue = NewValue & ", " & Schema.PortDetail.Fields.Card_Type.ToString & " = " & DCCardType
                NewValue = NewValue & ", " & Schema.PortDetail.Fields.StartTypeString.ToString & " = " & DCStartTypeName
                NewValue = NewValue & ", " & Schema.PortDetail.Fields.Start_Option.ToString & " = " & DCStartType
                NewValue = NewValue & ", " & Schema.PortDetail.Fields.OverridePortDefault.ToString & " = " & DCOverrideStartTypeName.ToString

            End If

            ' One log row is written per staged row, whether the port was updated or added.
            drSwitchSyncLogdetail = dtSwitchLogData.NewRow()
            drSwitchSyncLogdetail(SwitchSyncLog.Fn(Schema.SwitchSyncImportLog.Fields.GUID)) = Guid.NewGuid()
            drSwitchSyncLogdetail(SwitchSyncLog.Fn(Schema.SwitchSyncImportLog.Fields.SwitchGUID)) = switchGUID
            drSwitchSyncLogdetail(SwitchSyncLog.Fn(Schema.SwitchSyncImportLog.Fields.SyncType)) = SyncType
            drSwitchSyncLogdetail(SwitchSyncLog.Fn(Schema.SwitchSyncImportLog.Fields.Date_Time)) = Now()
            drSwitchSyncLogdetail(SwitchSyncLog.Fn(Schema.SwitchSyncImportLog.Fields.User_Name)) = dtUser.UserName

            drSwitchSyncLogdetail(SwitchSyncLog.Fn(Schema.SwitchSyncImportLog.Fields.DataImported)) = NewValue
            dtSwitchLogData.Rows.Add(drSwitchSyncLogdetail)
            ' Marking the staged row True records that it has been applied; the change is saved
            ' with the staging table below.
            drSwitchSync(cairsPortsData.Fn(Schema.SwitchSync_EWSD_Port.Fields.InDumpFile)) = True


        Next

        ' Saves in this order: staging table, then port details, then import log.
        UpdateSwitchSync_EWSD_PortTable(dtSwitchSyncDataPort)
        SavePortDetailChanges(dtcairsPortDetail)
        SaveSwitchSyncImportLogChanges_DAO(dtSwitchLogData)
    End Sub

#End Region

#End Region

End Class
