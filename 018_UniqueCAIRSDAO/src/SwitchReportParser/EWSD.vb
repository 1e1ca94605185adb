' Parses switch report text into ADO.NET tables. The outer class is the entry point. StartParsing
' picks a nested parser (EQN, FKM, FullSwitchDump or MLHG) by report type and gives it the path or
' stream held in Shared fields. Parse serves sync requests from report bytes and returns either a
' regex-parsed port table or an enriched set-device table. FullSwitchDump reads a dump twice to
' build one table per VIEW section, drops duplicate rows, then merges the DNCT, TSPDNCT and TSP
' tables into one row per port and button, querying the database through the Shared delegate. That
' delegate and the switch GUID must be set first, and the Shared hunt fields hold per-record state
' for MLHG and SpeedDial, so only one such parse can run at a time.
Imports System.IO
Imports Unique.CAIRS.Common.Schema
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.DAO.SwitchReportParser
Imports System.Collections.Specialized
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Helpers.SwitchSync.Parser

Namespace SwitchReportParser
    ''' <summary>
    ''' Outer parser; the nested classes read its Shared fields directly, so what a constructor or
    ''' StartParsing stores here affects every nested parse that follows.
    ''' </summary>
    Public Class EWSD

        Inherits ReportParserBase

#Region "Consts"
        ''' <summary>
        ''' Section names as they appear in the dump; FullSwitchDump.KeyValue turns any line holding
        ''' one of these two labels into a VIEW of that name, and the builders look tables up by
        ''' these exact strings.
        ''' </summary>
        Const m_ALTERNATEPILOTDNTable As String = "ALTERNATE PILOT DN"
        Const m_REMOTEDNTable As String = "REMOTE DN"

        ''' <summary>
        ''' With the two labels above, these are the only section names FilterFaster keeps; any
        ''' other section is replaced during filtering by an empty table.
        ''' </summary>
        Const m_TSPDNCTTable As String = "TSPDNCT"
        Const m_DNCTTable As String = "DNCT"
        Const m_TSPTable As String = "TSP"
        Const m_MLTERMTable As String = "MLTERM"
        Const m_DNTable As String = "DN"

        'Output Tables
        Const m_SetDeviceTable As String = "EWSDSetDevice"
        ''' <summary>
        ''' Table name given to the combined FKM output so callers can find it beside the raw table.
        ''' </summary>
        Const m_FeatureKeyMapTable As String = "EWSDFeatureKeyMap"

        'Constants
        Const m_REMOTEDN As String = "REMOTEDN"
        ''' <summary>
        ''' Set-type labels written into rows built from the REMOTE DN and ALTERNATE PILOT DN
        ''' sections; CleanUpTempCairsData skips rows that carry either label.
        ''' </summary>
        Const m_ALTPILOTDN As String = "ALTERNATEPILOTDN"

        ''' <summary>
        ''' Set types tested during cleanup: MS rows are skipped by CleanUpTempCairsData and never
        ''' stripped by CleanInfoOffButtons, IBA rows with a DBNull button get button 1, and EKTS is
        ''' rewritten inside TSPCOS.
        ''' </summary>
        Const m_MS As String = "MS"
        Const m_IBA As String = "IBA"
        Const m_EKTS As String = "EKTS"
#End Region

#Region "Variables"
        ''' <summary>
        ''' Shared rather than per instance, so a path or stream stored by any earlier EWSD
        ''' constructor stays visible to later instances and to MLHG and SpeedDial, which read
        ''' m_memoryStream directly.
        ''' </summary>
        Shared m_filePath As String
        Shared m_memoryStream As MemoryStream
        ''' <summary>
        ''' Query callback and switch GUID used by the set-device cleanup and the class-of-service
        ''' lookups; only the first constructor and StartParsing set them, so Parse depends on one
        ''' of those having run earlier.
        ''' </summary>
        Shared m_DoSelectWithoutDisplay As FullSwitchDump.DoSelectWithoutDisplay
        Shared m_switchGuid As System.Guid
        Shared dtPortGroups As DataTable

        ''' <summary>
        ''' Running state for the MLHG and SpeedDial key/value parsers: m_HuntColumnCount counts the
        ''' Fields positions already written for the current record, and each m_HuntValue_ field
        ''' keeps the last value seen for its key so missing positions can be backfilled. Between
        ''' MLHG records only EQN, HGLDN, CAT and the count are reset; the other values carry over.
        ''' </summary>
        Shared m_HuntColumnCount As Integer = 0
        Shared m_HuntValue_NPA As String = ""
        Shared m_HuntValue_DN As String = ""
        Shared m_HuntValue_MPAD As String = ""
        Shared m_HuntValue_HGID As String = ""
        Shared m_HuntValue_OPMODE As String = ""
        Shared m_HuntValue_LNO As String = ""
        Shared m_HuntValue_EQN As String = ""
        Shared m_HuntValue_HGLDN As String = ""
        Shared m_HuntValue_CAT As String = ""
#End Region

#Region "Public "

        ''' <summary>
        ''' Constructor for sync work: stores the query delegate and switch GUID needed by the
        ''' database lookups, and leaves path and stream untouched.
        ''' </summary>
        Sub New(switchGuid As Guid, doSelectWithoutDisplay As FullSwitchDump.DoSelectWithoutDisplay)
            m_DoSelectWithoutDisplay = doSelectWithoutDisplay
            m_switchGuid = switchGuid
        End Sub

        ''' <summary>
        ''' Sets the Shared path only; a stream stored earlier is not cleared, and StartParsing
        ''' tries the stream first.
        ''' </summary>
        Sub New(filePath As String)
            m_filePath = filePath
        End Sub

        ''' <summary>
        ''' Sets the Shared stream that StartParsing prefers over a path.
        ''' </summary>
        Sub New(memoryStream As MemoryStream)
            m_memoryStream = memoryStream

        End Sub

        ''' <summary>
        ''' Chooses a nested parser by report type, builds it with the stored stream when one exists
        ''' and with the path otherwise, and returns that parser's DataSet unchanged.
        ''' </summary>
        Function StartParsing(reportType As Common.SwitchReports.SwitchReportNames, switchGuid As Guid, doSelectWithoutDisplay As FullSwitchDump.DoSelectWithoutDisplay) As DataSet

            'Setup needed variables to process the record
            m_DoSelectWithoutDisplay = doSelectWithoutDisplay
            ' Stored before parsing because the full-dump cleanup reads the delegate and GUID
            ' through the outer Shared fields.
            m_switchGuid = switchGuid

            Dim result As DataSet = Nothing


            'check memory stream or file path placed into module level variable


            If m_memoryStream Is Nothing And String.IsNullOrEmpty(m_filePath) Then
                ' Stops before any parser is built when neither a stream nor a path has been
                ' stored.
                Throw New Exception("A file path or memory stream must be passed in to parse the file.")
            End If


            ' Each nested parser receives just one of the two inputs, so its own
            ' path-before-stream check never has both to choose from.
            Select Case reportType

                Case Common.SwitchReports.SwitchReportNames.EWSD_EQN

                    Dim rpt As EQN

                    If Not m_memoryStream Is Nothing Then
                        rpt = New EQN(m_memoryStream)
                    Else
                        rpt = New EQN(m_filePath)
                    End If

                    result = rpt.ParseFile

                Case Common.SwitchReports.SwitchReportNames.EWSD_Feature_Key_Map


                    Dim rpt As FKM
                    If Not m_memoryStream Is Nothing Then
                        rpt = New FKM(m_memoryStream)
                    Else
                        rpt = New FKM(m_filePath)
                    End If

                    result = rpt.ParseFile


                ' Parsed with the default isDataSyncProject False, so REMOTE DN and ALTERNATE
                ' PILOT DN rows are included and OPTIONS items are joined with commas.
                Case Common.SwitchReports.SwitchReportNames.EWSD_Full_Switch_Dump

                    Dim rpt As FullSwitchDump

                    If Not m_memoryStream Is Nothing Then
                        rpt = New FullSwitchDump(m_memoryStream)
                    Else
                        rpt = New FullSwitchDump(m_filePath)
                    End If

                    result = rpt.ParseFile


                ' MLHG is marked Obsolete; its stream constructor writes this class's Shared
                ' m_memoryStream, since MLHG has no stream field of its own.
                Case Common.SwitchReports.SwitchReportNames.EWSD_MultiLine_Hunt_Group

                    Dim rpt As MLHG

                    If Not m_memoryStream Is Nothing Then
                        rpt = New MLHG(m_memoryStream)
                    Else
                        rpt = New MLHG(m_filePath)
                    End If

                    result = rpt.ParseFile

                Case Else
                    ' Report types without a case raise an exception instead of returning an empty
                    ' DataSet.
                    Throw New Exception("The report type is not handled yet.")
            End Select


            Return result

        End Function

        ''' <summary>
        ''' Sync entry point: wraps the report bytes in a MemoryStream for this call and dispatches
        ''' on the sync action. Port produces the regex port table and Configured_Sets the
        ''' set-device table with class-of-service names. Feature_Key_Maps leaves the Select and
        ''' returns Nothing without a log entry, while every other action is logged first.
        ''' </summary>
        Public Overrides Function Parse(args As Common.Helpers.SwitchSync.Parser.SwitchReportData) As DataTable
            m_args = args
            ' The Using disposes the stream once the chosen parser returns, so each parser must
            ' finish reading before it returns its table.
            Using strm As New MemoryStream(args.Report.ReportData)
                Select Case args.SyncAction

                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Port
                        'data table for the eqn
                        Return ParseEQNReport(strm)

                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Port
                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Configured_Sets
                        'Data table
                        Return ParseSDNDATReport(strm)
                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Feature_Key_Maps
                    Case Else
                        ' Unhandled actions are written to the event log as Information entries,
                        ' and the caller receives Nothing.
                        EventLogWriter.WriteToEventLog(String.Format("The sync action {0} is not implemented for this switch type", args.SyncAction.ToString), EventLogEntryType.Information)
                        Return Nothing
                End Select

            End Using
        End Function

#End Region

#Region "Private"

        ''' <summary>
        ''' Adds one row for each line that fits the port pattern; columns come from the PortDetails
        ''' enum names, and each column is filled from the regex group with the same name.
        ''' </summary>
        Private Function ParseEQNReport(memStream As MemoryStream) As DataTable
            Dim sr As New StreamReader(memStream)

            'Create data table here to populate
            Dim dtPortData As DataTable = BuildEqnDataTable()


            While Not sr.EndOfStream

                Dim line As String = sr.ReadLine()


                ' A line must start with whitespace, then 13 characters of digits, spaces or
                ' hyphens (EQN), a 4-7 character LCType and a 3-7 character Type. NPA, DN, MULDN,
                ' TGNO and LNO are optional, but the lazy \s{3,4}? is not, so three whitespace
                ' characters must follow that part. Example: "  01-23-456-789 SLCD VOICE 214
                ' 5551234   X 2" gives EQN "01-23-456-789", LCType "SLCD", Type "VOICE", NPA
                ' "214", DN "5551234", TGNO "X", LNO "2".
                Const reg As String = "^\s+(?<EQN>[\d\s-]{13})\s*(?<LCType>\w{4,7})\s+(?<Type>\w{3,7})\s*(?<NPA>\d{3})?\s*(?<DN>\d{3,7})?\s*(?<MULDN>\w{2,3})?\s{3,4}?(?<TGNO>\w+)?\s*(?<LNO>\d)?"

                ' Blank lines are skipped before the pattern runs, and lines that do not match add
                ' no row.
                If Not String.IsNullOrEmpty(line) Then
                    If Regex.IsMatch(line, reg) Then
                        Dim m As Match = Regex.Match(line, reg)

                        Dim dr As DataRow = dtPortData.NewRow

                        ' A PortDetails name that has no group of that name in the pattern still
                        ' gets its column, filled with an empty string, because looking up an
                        ' unknown group name returns an unsuccessful group whose Value is empty.
                        For Each value As String In [Enum].GetNames(GetType(SwitchReportFields.EWSD.PortDetails))
                            Dim s As String = m.Groups(value).Value
                            dr(value) = s
                        Next

                        dtPortData.Rows.Add(dr)
                    End If
                End If

            End While

            Return dtPortData
        End Function


        ''' <summary>
        ''' Adds one column per PortDetails name in declaration order; columns created without a
        ''' type hold strings.
        ''' </summary>
        Private Function BuildEqnDataTable() As DataTable
            Dim dt As New DataTable()

            Dim col As DataColumn

            'Define columns here
            For Each val As String In [Enum].GetNames(GetType(SwitchReportFields.EWSD.PortDetails))
                col = New DataColumn(val)
                dt.Columns.Add(col)
            Next

            Return dt
        End Function

#Region "SDNDAT Report"
        ''' <summary>
        ''' Initiates the parsing of the EWSD SDNDAT report
        ''' </summary>
        ''' <param name="memStream"></param>
        ''' <returns></returns>
        Private Function ParseSDNDATReport(memStream As MemoryStream) As DataTable

            ' Runs the full-dump parser in sync mode, which joins OPTIONS with spaces and leaves
            ' out REMOTE DN and ALTERNATE PILOT DN rows. That parser closes memStream through its
            ' reader when it finishes.
            Dim fsDump As New FullSwitchDump(memStream)

            Dim ds As DataSet
            Dim dtSetDevice As New DataTable

            ds = fsDump.ParseFile(True)
            ' Only the final set-device table is added to the parser's DataSet under this name, so
            ' this lookup returns that table and not the temporary one.
            dtSetDevice = ds.Tables(m_SetDeviceTable)
            dtSetDevice = ParseSDNDATReport_DataSyncProject(dtSetDevice)


            Return dtSetDevice

        End Function

        ''' <summary>
        ''' For each set-device row, finds the line-class-code row for this switch and uses the GUID
        ''' read from it to fetch a class-of-service name and a class-of-restriction name. The
        ''' comma-separated IntercomGroup value is expanded into extra rows carrying button,
        ''' intercom group and address. Those rows are merged in, and the table is returned sorted
        ''' by Port and ButtonNumber.
        ''' </summary>
        Private Function ParseSDNDATReport_DataSyncProject(reportData As DataTable) As DataTable



            Dim portGroupID As String = ""
            Dim portGroup As New Common.Schema.SwitchLineClassCode
            Dim dtPortGroup As New DataTable
            Dim drPortGroup As DataRow
            Dim lineClassCodeGuid As System.Guid
            Dim dataLCCGuid As System.Guid

            Dim cos_itcc As New Common.Schema.SwitchClassOfService
            Dim cosGuid As System.Guid
            Dim classOfService As String
            Dim dtClassOfService As New DataTable
            Dim drClassOfService As DataRow

            Dim COR_itcc As New Common.Schema.SwitchClassOfRestriction
            Dim corGuid As System.Guid
            Dim classOfRestriction As String
            Dim dtCOR As New DataTable
            Dim drCOR As DataRow


            Dim intercomGroup As String = ""
            Dim arrICOMCA() As String
            Dim buttonNumber As String = ""
            Dim callAppearanceNumber As String = ""
            Dim intercomAddress As String = ""
            Dim indx As Integer
            Dim arrIC() As String

            Dim dtICOMCA As New DataTable

            ' Side table for rows generated from IntercomGroup values. Its column names match the
            ' set-device table so Merge lines them up by name; DataClassOfService and
            ' DataClassOfRestriction exist only here and are added to reportData by Merge's
            ' default schema handling.
            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.Number.ToString, GetType(String))
            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.Port.ToString, GetType(String))
            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.SetType.ToString, GetType(String))
            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.LineClassCode.ToString, GetType(String))
            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.ButtonNumber.ToString, GetType(String))
            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.FeatureKeyMap.ToString, GetType(String))

            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.RAX.ToString, GetType(String))
            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.RingType.ToString, GetType(String))
            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.OPTIONS.ToString, GetType(String))
            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.CXGRP.ToString, GetType(String))
            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.CallPickUpGroup.ToString, GetType(String))
            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.IntercomGroup.ToString, GetType(String))
            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.IntercomAddress.ToString, GetType(String))

            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.ClassOfService.ToString, GetType(String))
            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.ClassOfRestriction.ToString, GetType(String))

            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.DataClassOfService.ToString, GetType(String))
            dtICOMCA.Columns.Add(FullSwitchDump.FinalOutputFields.DataClassOfRestriction.ToString, GetType(String))


            ' Adds the three output columns to the incoming table in place; Add throws if
            ' reportData already has a column with one of these names.
            reportData.Columns.Add(FullSwitchDump.FinalOutputFields.IntercomAddress.ToString, GetType(String))
            reportData.Columns.Add(FullSwitchDump.FinalOutputFields.ClassOfService.ToString, GetType(String))
            reportData.Columns.Add(FullSwitchDump.FinalOutputFields.ClassOfRestriction.ToString, GetType(String))

            For Each dr As DataRow In reportData.Rows

                ' Index 3 of the set-device layout (Number, Port, SetType, LineClassCode, ...) is
                ' the line class code; a blank code skips all database work for the row.
                portGroupID = Trim(dr(3))
                If portGroupID <> "" Then
                    Dim portGroupSearch As New Search.Group(Search.SearchOperator.And)
                    portGroupSearch.AddItemToSearch(New Search.Item(Common.Schema.SwitchLineClassCode.Fields.SwitchGUID.ToString, "=", m_switchGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
                    portGroupSearch.AddItemToSearch(New Search.Item(Common.Schema.SwitchLineClassCode.Fields.Line_Class_Code.ToString, "=", portGroupID, DbType.String, "", Search.SimpleSqlFunctionType.None))
                    ' Looks up the code for this switch; only the first returned row is used, and
                    ' if none is returned both class columns stay DBNull.
                    dtPortGroup = m_DoSelectWithoutDisplay("Switch_Line_Class_Code", portGroupSearch, True, "")

                    If dtPortGroup.Rows.Count > 0 Then
                        drPortGroup = dtPortGroup.Rows(0)

                        lineClassCodeGuid = drPortGroup(portGroup.Fn(Common.Schema.SwitchLineClassCode.Fields.ClassOfServiceGUID, False))
                        dataLCCGuid = drPortGroup(portGroup.Fn(Common.Schema.SwitchLineClassCode.Fields.ClassOfServiceGUID, False))

                        'voice COS
                        portGroupSearch.Items.Clear()
                        ' The same search group is reused: clearing its items and adding one Guid
                        ' condition turns it into a lookup by that GUID.
                        portGroupSearch.AddItemToSearch(New Search.Item(Common.Schema.SwitchClassOfService.Fields.Guid.ToString, "=", lineClassCodeGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))

                        ' ClassOfService is set only when the GUID matches a row; otherwise the
                        ' column keeps DBNull.
                        dtClassOfService = m_DoSelectWithoutDisplay("SwitchClassOfService", portGroupSearch, True, "")
                        If dtClassOfService.Rows.Count > 0 Then
                            drClassOfService = dtClassOfService.Rows(0)
                            classOfService = drClassOfService(cos_itcc.Fn(Common.Schema.SwitchClassOfService.Fields.Class_Of_Service, False))
                            dr(FullSwitchDump.FinalOutputFields.ClassOfService.ToString) = classOfService
                        End If

                        'voice COR
                        portGroupSearch.Items.Clear()
                        portGroupSearch.AddItemToSearch(New Search.Item(Common.Schema.SwitchClassOfRestriction.Fields.Guid.ToString, "=", dataLCCGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))

                        ' ClassOfRestriction is filled the same way and stays DBNull when nothing
                        ' matches.
                        dtCOR = m_DoSelectWithoutDisplay("Switch_Class_Of_Restriction", portGroupSearch, True, "")
                        If dtCOR.Rows.Count > 0 Then
                            drCOR = dtCOR.Rows(0)
                            classOfRestriction = drCOR(COR_itcc.Fn(Common.Schema.SwitchClassOfRestriction.Fields.Class_Of_Restriction, False))
                            dr(FullSwitchDump.FinalOutputFields.ClassOfRestriction.ToString) = classOfRestriction

                        End If
                    End If


                End If

                'next chunk for ICOMCA 
                intercomGroup = Trim(dr(13))
                ' IntercomGroup (index 13) holds items such as "3-2-7,4-1". Each comma item is
                ' split on hyphens into button, intercom group and an optional third part used as
                ' the address. That example yields button 3 with group 2 and address 7, and button
                ' 4 with group 1 and a blank address. Each item needs at least one hyphen, because
                ' the second part is read without a check.
                If intercomGroup <> "" Then

                    arrICOMCA = Split(intercomGroup, ",")

                    For indx = 0 To UBound(arrICOMCA)
                        arrIC = Split(arrICOMCA(indx), "-")
                        buttonNumber = arrIC(0)
                        callAppearanceNumber = arrIC(1)
                        If UBound(arrIC) = 2 Then
                            intercomAddress = arrIC(2)
                        Else
                            intercomAddress = ""
                        End If

                        Dim drICOMCA As DataRow
                        drICOMCA = dtICOMCA.NewRow

                        drICOMCA(FullSwitchDump.FinalOutputFields.ButtonNumber.ToString) = buttonNumber
                        drICOMCA(FullSwitchDump.FinalOutputFields.IntercomGroup.ToString) = callAppearanceNumber
                        drICOMCA(FullSwitchDump.FinalOutputFields.IntercomAddress.ToString) = intercomAddress

                        ' A generated row copies only SetType, FeatureKeyMap and Port from its
                        ' source row; Number and the class columns stay empty.
                        drICOMCA(FullSwitchDump.FinalOutputFields.SetType.ToString) = dr(FullSwitchDump.FinalOutputFields.SetType.ToString)
                        drICOMCA(FullSwitchDump.FinalOutputFields.FeatureKeyMap.ToString) = dr(FullSwitchDump.FinalOutputFields.FeatureKeyMap.ToString)
                        drICOMCA(FullSwitchDump.FinalOutputFields.Port.ToString) = dr(FullSwitchDump.FinalOutputFields.Port.ToString)

                        dtICOMCA.Rows.Add(drICOMCA)
                    Next

                    'Blank column out but keep for time being
                    dr(FullSwitchDump.FinalOutputFields.IntercomGroup.ToString) = ""

                End If

            Next
            'Lets merge ICOMCA
            reportData.Merge(dtICOMCA)

            'lets sort it
            Dim dr1 As New DataView(reportData)
            ' Neither table has a primary key, so Merge appended the intercom rows. Both sort
            ' columns are strings, so the order is textual: button "10" sorts before "2", and
            ' generated rows fall next to the set rows with the same Port.
            dr1.Sort = FullSwitchDump.FinalOutputFields.Port.ToString & "," & FullSwitchDump.FinalOutputFields.ButtonNumber.ToString
            Dim dtCAiRSReportData As DataTable
            ' ToTable copies the rows, in view order, into the new table that is returned.
            dtCAiRSReportData = dr1.ToTable

            Return dtCAiRSReportData

        End Function

#End Region

#Region "EQN"
        ''' <summary>
        ''' Returns the value of a column if the table has it, otherwise the default value
        ''' </summary>
        ''' <param name="dt"></param>
        ''' <param name="dr"></param>
        ''' <param name="columnToFind"></param>
        ''' <param name="defaultValue"></param>
        ''' <returns></returns>
        Public Shared Function GetDataIfColumnExists(dt As DataTable, dr As DataRow, columnToFind As String, defaultValue As String) As String
            ' Lets the builders read optional dump fields: a section whose lines never used a key
            ' has no column for it, and the default is returned instead. A DBNull cell in an
            ' existing column comes back as an empty string through ToString.
            If dt.Columns.Contains(columnToFind) Then
                Return dr(columnToFind).ToString
            Else
                Return defaultValue
            End If
        End Function

#End Region

#End Region

#Region "EQN Class Definition"

        ''' <summary>
        ''' Standalone EQN report parser. Every line goes through the port pattern (first group
        ''' named Port), matching lines become raw rows in m_dtReportData, and FormatOutput reduces
        ''' those rows to Port, DN, card type and card name.
        ''' </summary>
        Public Class EQN

            ''' <summary>
            ''' Shared across EQN instances, unlike the path; the reader closes this stream after
            ''' one parse, so each parse needs a new stream.
            ''' </summary>
            Shared m_memoryStream As MemoryStream
            Dim m_filePath As String
            Dim m_dtReportData As DataTable

            ''' <summary>
            ''' Must follow the pattern's group order, because AddRowToTable loads values by
            ''' position.
            ''' </summary>
            Public Enum FileFields

                Port
                LCType
                [Type]
                NPA
                DN
                MULDN
                TGNO
                LNO

            End Enum

            ''' <summary>
            ''' Names of the output columns, created in declaration order by
            ''' FormatOutput_BuildOutputTable.
            ''' </summary>
            Public Enum OutputFields
                Port
                DN
                Card_Type
                Card_Name

            End Enum


            Sub New(memoryStream As MemoryStream)

                m_memoryStream = memoryStream

            End Sub

            Sub New(filePath As String)

                m_filePath = filePath

            End Sub

            ''' <summary>
            ''' Produces one output row per raw row: every "- " in the port becomes "-", DN is
            ''' copied, Card_Type gets the numeric value of the mapped card type, and Card_Name gets
            ''' the raw LCType text.
            ''' </summary>
            Private Function FormatOutput(dtReportData As DataTable) As DataSet
                'Create basic table design for reporting
                'WE are only populating with columns the framework needs to do the autoloads
                Dim dtDeviceImport As New DataTable

                Dim drDeviceImport As DataRow
                Dim ds As New DataSet

                FormatOutput_BuildOutputTable(dtDeviceImport)

                For Each drReportline As DataRow In dtReportData.Rows
                    drDeviceImport = dtDeviceImport.NewRow

                    ' Replace from position 1 with the default count changes every occurrence, so
                    ' "01- 2- 34" becomes "01-2-34".
                    drDeviceImport(OutputFields.Port.ToString) = Replace(drReportline(FileFields.Port.ToString).ToString(), "- ", "-", 1)
                    drDeviceImport(OutputFields.DN.ToString) = drReportline(FileFields.DN.ToString)
                    ' CByte stores the card type's underlying number in the string column.
                    drDeviceImport(OutputFields.Card_Type.ToString) = CByte(FormatOutput_GetCardType(drReportline(FileFields.LCType.ToString).ToString))
                    drDeviceImport(OutputFields.Card_Name.ToString) = drReportline(FileFields.LCType.ToString())
                    dtDeviceImport.Rows.Add(drDeviceImport)

                Next

                ds.Tables.Add(dtDeviceImport)
                Return ds


            End Function

            ''' <summary>
            ''' Only two LCType texts get their own card type; every other value, including an empty
            ''' one, maps to MultiplexTerminated.
            ''' </summary>
            Private Function FormatOutput_GetCardType(lcTypeFromFile As String) As CAIRS.Common.Schema.PortDetail.CardType
                Select Case lcTypeFromFile
                    Case "SLCAFPF"
                        Return Common.Schema.PortDetail.CardType.Simplex
                    Case "SLCD"
                        'Simplex terminated here 
                        Return Common.Schema.PortDetail.CardType.SimplexTerminated
                    Case Else
                        'Multiplex terminated here 
                        Return Common.Schema.PortDetail.CardType.MultiplexTerminated

                End Select

            End Function

            ''' <summary>
            ''' Column names come from a running index, not from the enumerated value; this works
            ''' because OutputFields has the implicit values 0 to 3.
            ''' </summary>
            Private Sub FormatOutput_BuildOutputTable(outputTable As DataTable)

                Dim ofields As OutputFields
                Dim col As DataColumn
                Dim indx As Integer = 0
                'Define columns here
                For Each ofields In [Enum].GetValues(GetType(OutputFields))

                    col = New DataColumn([Enum].GetName(GetType(OutputFields), indx))
                    outputTable.Columns.Add(col)
                    indx += 1
                Next

            End Sub

            ''' <summary>
            ''' The path wins when both inputs are set. m_dtReportData is created when the first
            ''' line is read, so at least one line must be read before FormatOutput runs.
            ''' </summary>
            Public Function ParseFile() As DataSet

                If m_filePath IsNot Nothing Then

                    BuildDataset(m_filePath)

                ElseIf m_memoryStream IsNot Nothing Then
                    BuildDataset(m_memoryStream)
                End If


                Return FormatOutput(m_dtReportData)

            End Function

            ''' <summary>
            ''' Opens the file and passes its stream to the stream overload, whose reader closes it.
            ''' The position is reset to 0 after the read so parsing starts at the first byte.
            ''' </summary>
            Private Sub BuildDataset(filePath As String)

                Dim msg As String = "Cairs attempted to read a file using the following parameters:" & vbCrLf & vbCrLf & "File Path:" & filePath

                If File.Exists(filePath) Then

                    Dim fileInfor As New FileInfo(filePath)

                    Dim fileStream As FileStream = fileInfor.OpenRead

                    Dim lengthOfFile As Long = fileStream.Length
                    Dim bytes((lengthOfFile)) As Byte
                    fileStream.Read(bytes, 0, lengthOfFile)
                    fileStream.Position = 0

                    BuildDataset(fileStream)
                Else
                    ' A missing file raises FileNotFoundException carrying the attempted path both
                    ' in the message and as FileName.
                    Throw New FileNotFoundException(msg & " The program was unable to locate file location:", filePath)
                End If

            End Sub

            ''' <summary>
            ''' Every line, blank ones included, goes to AddLineToDataTable; Close in the Finally
            ''' also closes the underlying stream.
            ''' </summary>
            Private Sub BuildDataset(memoryStream As Stream)

                Dim sr As New StreamReader(memoryStream)

                Try

                    While Not sr.EndOfStream

                        Dim line As String = sr.ReadLine()
                        AddLineToDataTable(line)

                    End While

                Finally

                    If sr IsNot Nothing Then sr.Close()

                End Try

            End Sub

            ''' <summary>
            ''' Creates the raw table on first use, then keeps a line only when the pattern gives
            ''' one value per FileFields member. Named groups are numbered in pattern order (Port,
            ''' LCType, Type, NPA, DN, MULDN, TGNO, LNO), which is the FileFields order that
            ''' positional loading relies on.
            ''' </summary>
            Private Sub AddLineToDataTable(line As String)
                If m_dtReportData Is Nothing Then

                    BuildDataTable()

                End If

                Const reg As String = "^\s+(?<Port>[\d\s-]{13})\s*(?<LCType>\w{4,7})\s+(?<Type>\w{3,7})\s*(?<NPA>\d{3})?\s*(?<DN>\d{3,7})?\s*(?<MULDN>\w{2,3})?\s{3,4}?(?<TGNO>\w+)?\s*(?<LNO>\d)?"
                If Not String.IsNullOrEmpty(line) Then

                    Dim m As Match = Regex.Match(line, reg)

                    Dim list As ArrayList = New ArrayList()

                    ' A failed match has only group 0, so the list stays empty and the count check
                    ' drops the line. A successful match gives all eight values, with empty
                    ' strings for optional groups that took no part.
                    For i As Integer = 1 To m.Groups.Count - 1
                        list.Add(m.Groups(i).Value)
                    Next

                    If list.Count = [Enum].GetValues(GetType(FileFields)).Length Then
                        AddRowToTable(list)

                    End If
                End If

            End Sub

            Private Sub AddRowToTable(valuesInOrder As ArrayList)
                ' The table has no primary key, so LoadDataRow always adds a new row, assigns
                ' values to columns by position and accepts the changes.
                m_dtReportData.LoadDataRow(valuesInOrder.ToArray, True)

            End Sub

            ''' <summary>
            ''' Names are taken by running index, which matches FileFields because its values are
            ''' the implicit 0 to 7.
            ''' </summary>
            Private Sub BuildDataTable()
                m_dtReportData = New DataTable()

                Dim col As DataColumn
                Dim ffields As FileFields
                Dim indx As Integer = 0
                'Define columns here
                For Each ffields In [Enum].GetValues(GetType(FileFields))

                    col = New DataColumn([Enum].GetName(GetType(FileFields), indx))
                    m_dtReportData.Columns.Add(col)
                    indx += 1
                Next


            End Sub

        End Class
#End Region

#Region "FKM Class Definition"
        ''' <summary>
        ''' Parses the fixed-width feature key map report. Each 56-character data line becomes a raw
        ''' row, FKMName is filled down from the last named row, and
        ''' CreateNewCairsTableFromSwitchData_FKM folds the activator and indicator halves into one
        ''' row per map, button and feature, added as a second table.
        ''' </summary>
        Public Class FKM


            Dim m_filePath As String

            ''' <summary>
            ''' Shared across FKM instances; the reader closes the stream after parsing, so each
            ''' parse needs a new stream.
            ''' </summary>
            Shared m_memoryStream As MemoryStream
            Dim m_dtReportData As DataTable


            ''' <summary>
            ''' Declaration order is the order in which fields are cut from each line, and rows are
            ''' loaded by that position.
            ''' </summary>
            Enum Fields


                FKMName
                FAbuttonNumber
                FAFeature
                FAInstance
                FIbuttonNumber
                FIFeature
                FIInstance

            End Enum


            ''' <summary>
            ''' Columns of the combined table; Activator and Indicator are string columns, so the
            ''' True assigned to them is stored as "True".
            ''' </summary>
            Enum FinalOutputFields

                FeatureKeyMap
                FeatureName
                ButtonNumber
                Activator
                Indicator

            End Enum

            Public Sub New(memoryStream As MemoryStream)

                m_memoryStream = memoryStream

            End Sub

            Public Sub New(filePath As String)
                m_filePath = filePath
            End Sub

            ''' <summary>
            ''' The path wins over the stream. The returned DataSet holds the raw table first and
            ''' the combined table second; the combining step reads Tables(0), so one input must be
            ''' set.
            ''' </summary>
            Public Function ParseFile() As DataSet
                Dim dsFKM As New DataSet

                If m_filePath IsNot Nothing Then
                    dsFKM = BuildDataSet(m_filePath)
                ElseIf m_memoryStream IsNot Nothing Then
                    dsFKM = BuildDataSet(m_memoryStream)

                End If

                CreateNewCairsTableFromSwitchData_FKM(dsFKM)

                Return dsFKM
            End Function

            ''' <summary>
            ''' Reads every line, fills down map names, and returns the raw table in a new DataSet;
            ''' the Finally closes the reader after the return value has been computed.
            ''' </summary>
            Private Function BuildDataSet(memoryStream As Stream) As DataSet

                Dim sr As New StreamReader(memoryStream)

                Dim ds As New DataSet
                Try

                    While Not sr.EndOfStream

                        Dim line As String = sr.ReadLine()
                        AddLineToDataTable(line)

                    End While

                    ' Fill-down must come before combining, which matches rows on FKMName.
                    CopyFKMNameIntoNameColumn(m_dtReportData)
                    ds.Tables.Add(m_dtReportData)
                    Return ds

                Finally

                    If sr IsNot Nothing Then sr.Close()

                End Try

            End Function

            ''' <summary>
            ''' Names "KM1", "", "", "KM2", "" become KM1, KM1, KM1, KM2, KM2; blank rows before the
            ''' first named row get an empty string.
            ''' </summary>
            Private Sub CopyFKMNameIntoNameColumn(dt As DataTable)
                Dim fkmName As String = ""
                For Each dr As DataRow In dt.Rows

                    If dr(Fields.FKMName.ToString) Is DBNull.Value Or (dr(Fields.FKMName.ToString).ToString = "") Then
                        dr(Fields.FKMName.ToString) = fkmName
                    Else
                        fkmName = dr(Fields.FKMName.ToString).ToString
                    End If

                Next
            End Sub

            ''' <summary>
            ''' The Using closes the file stream after the stream overload returns, and that
            ''' overload's reader closes it as well. The position is reset to 0 after the read so
            ''' parsing starts at the first byte.
            ''' </summary>
            Private Function BuildDataSet(filePath As String) As DataSet

                Dim msg As String = "Cairs attempted to read a file using the following parameters:" & vbCrLf & vbCrLf & "File Path:" & filePath

                If File.Exists(filePath) Then

                    Dim fileInfor As New FileInfo(filePath)

                    Using fileStream As FileStream = fileInfor.OpenRead
                        Dim lengthOfFile As Long = fileStream.Length
                        Dim bytes((lengthOfFile)) As Byte
                        fileStream.Read(bytes, 0, lengthOfFile)
                        fileStream.Position = 0
                        Return BuildDataSet(fileStream)
                    End Using

                Else
                    Throw New FileNotFoundException(msg & " The program was unable to locate file location:", filePath)
                End If

            End Function

            ''' <summary>
            ''' Only lines exactly 56 characters long and without the "--+--" separator are data.
            ''' Fields are cut at fixed zero-based offsets: 0-13 FKMName, 15-19 FAbuttonNumber,
            ''' 21-28 FAFeature, 30-32 FAInstance, 40-42 FIbuttonNumber, 44-51 FIFeature, 53-55
            ''' FIInstance. Every field is trimmed, and the two feature fields also lose their
            ''' hyphens.
            ''' </summary>
            Private Sub AddLineToDataTable(line As String)

                If m_dtReportData Is Nothing Then
                    BuildDataTable()
                End If

                If Not String.IsNullOrEmpty(line) AndAlso Len(line) = 56 AndAlso (InStr(line, "--+--") = 0) Then

                    Dim fieldList As New ArrayList
                    ' The length is fixed at 56, so every Length test below is true for accepted
                    ' lines, the Space fallbacks are never reached, and the list always ends with
                    ' seven entries.
                    If line.Length > 13 Then
                        fieldList.Add(Trim(line.Substring(0, 14)))  'FKMName
                    End If
                    If line.Length > 19 Then
                        fieldList.Add(Trim(line.Substring(15, 5)))  '#
                    End If
                    If line.Length > 28 Then
                        fieldList.Add(Regex.Replace(Trim(line.Substring(21, 8)), "-", ""))
                    Else
                        fieldList.Add(Space(8))
                    End If
                    If line.Length > 32 Then
                        fieldList.Add(Trim(line.Substring(30, 3)))
                    Else
                        fieldList.Add(Space(3))
                    End If
                    If line.Length > 42 Then
                        fieldList.Add(Trim(line.Substring(40, 3)))
                    Else
                        fieldList.Add(Space(3))
                    End If
                    If line.Length > 51 Then
                        fieldList.Add(Regex.Replace(Trim(line.Substring(44, 8)), "-", ""))
                    Else
                        fieldList.Add(Space(8))
                    End If
                    If line.Length > 55 Then
                        fieldList.Add(Trim(line.Substring(53, 3)))
                    Else
                        fieldList.Add(Space(3))
                    End If


                    If fieldList.Count = [Enum].GetValues(GetType(Fields)).Length Then
                        AddRowToTable(fieldList)
                    End If

                End If
            End Sub

            ''' <summary>
            ''' With no primary key, each call adds a new row and fills the columns by position in
            ''' Fields order.
            ''' </summary>
            Private Sub AddRowToTable(valuesInOrder As ArrayList)
                m_dtReportData.LoadDataRow(valuesInOrder.ToArray, True)

            End Sub

            ''' <summary>
            ''' Names are taken by running index, which matches Fields because its values are the
            ''' implicit 0 to 6.
            ''' </summary>
            Private Sub BuildDataTable()
                m_dtReportData = New DataTable()

                Dim col As DataColumn
                Dim ffields As Fields
                Dim indx As Integer = 0
                'Define columns here
                For Each ffields In [Enum].GetValues(GetType(Fields))

                    col = New DataColumn([Enum].GetName(GetType(Fields), indx))
                    m_dtReportData.Columns.Add(col)
                    indx += 1
                Next


            End Sub

            Public Function GetTableForImport() As DataTable
                Return Nothing

            End Function

            ''' <summary>
            ''' Builds the combined table. For each raw row, the activator half (button at index 1,
            ''' feature at index 2) and then the indicator half (button at index 4, feature at index
            ''' 5) either mark an existing combined row with the same map and button or add a new
            ''' row when the feature is not blank. Example: KM1 with activator 5/CFW and indicator
            ''' 5/CFW yields one row KM1, CFW, 5 with both flags "True".
            ''' </summary>
            Private Sub CreateNewCairsTableFromSwitchData_FKM(ByRef dsFKM As DataSet)

                Dim ffkmName As String = ""
                Dim fabuttonNumber As String = ""
                Dim fafeature As String = ""
                Dim fIbuttonNumber As String = ""
                Dim fiFeature As String = ""

                'Create final table for display on CAiRS screen
                Dim dtFinalCairs As New DataTable

                dtFinalCairs.Columns.Add(FinalOutputFields.FeatureKeyMap.ToString, GetType(String))
                dtFinalCairs.Columns.Add(FinalOutputFields.FeatureName.ToString, GetType(String))
                dtFinalCairs.Columns.Add(FinalOutputFields.ButtonNumber.ToString, GetType(String))
                dtFinalCairs.Columns.Add(FinalOutputFields.Activator.ToString, GetType(String))
                dtFinalCairs.Columns.Add(FinalOutputFields.Indicator.ToString, GetType(String))

                dtFinalCairs.TableName = m_FeatureKeyMapTable

                'Pull dataview into a table we can loop thru and pull data
                Dim dtFKM As DataTable = dsFKM.Tables(0)

                Dim drCheckFinal As DataRow
                Dim checkfkmName As String = ""
                Dim checkFeature As String = ""
                Dim checkButtonNumber As String = ""

                Dim isDupe As Boolean

                Dim drFinal As DataRow

                For Each dr As DataRow In dtFKM.Rows

                    ' Values are read by position in Fields order; FAInstance and FIInstance
                    ' (indices 3 and 6) are not carried into the output.
                    ffkmName = dr(0).ToString
                    fabuttonNumber = dr(1).ToString
                    fafeature = dr(2).ToString
                    fIbuttonNumber = dr(4).ToString
                    fiFeature = dr(5).ToString

                    isDupe = False
                    For Each drCheckFinal In dtFinalCairs.Rows
                        checkfkmName = drCheckFinal(0).ToString
                        checkFeature = drCheckFinal(1).ToString
                        checkButtonNumber = drCheckFinal(2).ToString

                        ' The second test covers the first, so any existing row with this map and
                        ' button is marked as activator whatever its feature; each check scans all
                        ' combined rows so far.
                        If checkfkmName = ffkmName And checkFeature = fafeature And checkButtonNumber = fabuttonNumber Then
                            drCheckFinal(3) = True
                            isDupe = True
                            Exit For
                        ElseIf checkfkmName = ffkmName AndAlso checkButtonNumber = fabuttonNumber Then
                            drCheckFinal(3) = True
                            isDupe = True
                            Exit For
                        End If
                    Next

                    ' A blank activator feature never adds a row, even when nothing matched.
                    If isDupe = False And dr(2).ToString <> "" Then

                        drFinal = dtFinalCairs.NewRow
                        drFinal(FinalOutputFields.FeatureKeyMap.ToString) = dr(0).ToString
                        drFinal(FinalOutputFields.FeatureName.ToString) = dr(2).ToString
                        drFinal(FinalOutputFields.ButtonNumber.ToString) = dr(1).ToString
                        drFinal(FinalOutputFields.Activator.ToString) = True

                        dtFinalCairs.Rows.Add(drFinal)

                    End If

                    isDupe = False
                    For Each drCheckFinal In dtFinalCairs.Rows
                        checkfkmName = drCheckFinal(0).ToString
                        checkFeature = drCheckFinal(1).ToString
                        checkButtonNumber = drCheckFinal(2).ToString

                        If checkfkmName = ffkmName And checkFeature = fiFeature And checkButtonNumber = fIbuttonNumber Then
                            drCheckFinal(4) = True
                            isDupe = True
                            Exit For
                        ElseIf checkfkmName = ffkmName AndAlso checkButtonNumber = fIbuttonNumber Then
                            ' On a button match with a different feature, the indicator's feature
                            ' replaces the stored FeatureName.
                            drCheckFinal(1) = fiFeature
                            drCheckFinal(4) = True
                            isDupe = True
                            Exit For
                        End If
                    Next

                    If isDupe = False And dr(5).ToString <> "" Then

                        drFinal = dtFinalCairs.NewRow
                        drFinal(FinalOutputFields.FeatureKeyMap.ToString) = dr(0).ToString
                        drFinal(FinalOutputFields.FeatureName.ToString) = dr(5).ToString
                        drFinal(FinalOutputFields.ButtonNumber.ToString) = dr(4).ToString
                        drFinal(FinalOutputFields.Indicator.ToString) = True

                        dtFinalCairs.Rows.Add(drFinal)
                    End If
                Next

                ' Added after the raw table, under the feature key map table name.
                dsFKM.Tables.Add(dtFinalCairs)

            End Sub

        End Class

#End Region

#Region "MLHG Class Definition"
        ''' <summary>
        ''' Obsolete key/value parser. Lines are split into KEY = VALUE pairs whose keys are the
        ''' Fields names, with MPAD written as "MULTIPLE PRIVATE ACCESS DN'S". Pairs build up until
        ''' a line mentioning LNO or NPA arrives after an LNO key, which closes the record as one
        ''' row. Missing earlier positions are filled from the Shared m_HuntValue_ fields, and an
        ''' EQN found after an "ISDN ACCESS DATA" line replaces the record's EQN.
        ''' </summary>
        <Obsolete("due to the fact that the parsing tool is broken. Reverted to old format. Do not use.")>
        Public Class MLHG


            Dim m_filePath As String
            Dim m_dtReportData As DataTable


            ''' <summary>
            ''' ISDN state: the flag is set by an "ISDN ACCESS DATA" line and cleared when an
            ''' address is found, and m_IsdnEQN keeps the first such address until BuildRecord uses
            ''' it.
            ''' </summary>
            Dim m_LookForIsdnAccess As Boolean
            Dim m_IsdnEQN As String
            ''' <summary>
            ''' Set when an LNO key is parsed; the next line that mentions LNO or NPA then closes
            ''' the current record.
            ''' </summary>
            Dim m_possibleEndRec As Boolean = False


            ''' <summary>
            ''' Sets the outer Shared m_memoryStream, which BuildDataSet(False) reads.
            ''' </summary>
            Public Sub New(memoryStream As MemoryStream)

                m_memoryStream = memoryStream

            End Sub

            Public Sub New(filePath As String)

                m_filePath = filePath

            End Sub

            ''' <summary>
            ''' The path wins over the stream; with neither set, an empty DataSet is returned.
            ''' </summary>
            Public Function ParseFile() As DataSet

                Dim ds As New DataSet

                If m_filePath IsNot Nothing Then

                    ds = BuildDataSet(True)

                ElseIf m_memoryStream IsNot Nothing Then
                    ds = BuildDataSet(False)

                End If


                Return ds

            End Function

            ''' <summary>
            ''' The Boolean picks the stored path (True) or the outer Shared stream (False). A
            ''' record is flushed before its closing line is parsed, so the line that triggers the
            ''' flush starts the next record.
            ''' </summary>
            <Obsolete("due to the fact that the parsing tool is broken. Reverted to old format. Do not use.")>
            Public Function BuildDataSet(filePath As Boolean) As DataSet

                'initialization
                Dim sr As StreamReader
                Dim nvcKeyValuePairs As New Specialized.NameValueCollection
                Dim dsReport As New DataSet
                ' Only the column count is reset for each parse; the Shared m_HuntValue_ fields
                ' are not, so values from an earlier parse can fill missing positions.
                m_HuntColumnCount = 0

                If m_dtReportData Is Nothing Then

                    BuildDataTable()

                End If

                If filePath Then
                    sr = New StreamReader(m_filePath)
                Else
                    sr = New StreamReader(m_memoryStream)
                End If


                Try
                    Dim line As String = ""

                    While Not sr.EndOfStream

                        line = sr.ReadLine()

                        ' InStr tests the raw text, so any line containing the letters LNO or NPA
                        ' qualifies, not only a line whose key is LNO or NPA.
                        If (InStr(line, Fields.LNO.ToString()) > 0 AndAlso m_possibleEndRec) OrElse
                            (InStr(line, Fields.NPA.ToString()) > 0 AndAlso m_possibleEndRec) Then

                            BuildRecord(nvcKeyValuePairs, line)
                            m_possibleEndRec = False
                            m_HuntColumnCount = 0
                            m_HuntValue_EQN = ""
                            m_HuntValue_HGLDN = ""
                            m_HuntValue_CAT = ""
                            m_LookForIsdnAccess = False

                            ' A fresh collection begins the next record, and with the count reset,
                            ' backfilling starts again from NPA.
                            nvcKeyValuePairs = New Specialized.NameValueCollection

                        End If

                        BuildNVC(nvcKeyValuePairs, line)

                    End While
                    ' Flushes the pending pairs once more after the loop, so even an input with no
                    ' lines adds one empty row.
                    BuildRecord(nvcKeyValuePairs, line)

                    ' A DataTable can belong to only one DataSet, so this method can succeed once
                    ' per instance.
                    dsReport.Tables.Add(m_dtReportData)
                    Return dsReport

                Finally

                    If sr IsNot Nothing Then sr.Close()

                End Try

            End Function

            ''' <summary>
            ''' Merges one line's pairs into the record: keys already present are removed first,
            ''' because NameValueCollection.Add would otherwise join the old and new values with a
            ''' comma.
            ''' </summary>
            Private Sub BuildNVC(nvc As Specialized.NameValueCollection, line As String)

                If Not String.IsNullOrEmpty(line) Then

                    Dim nvcMoreValues As NameValueCollection = GetAllValuesFromLine(line)

                    For i As Integer = 0 To (nvcMoreValues.Count - 1)
                        nvc.Remove(nvcMoreValues.Keys(i))
                    Next

                    nvc.Add(nvcMoreValues)

                End If

            End Sub

            ''' <summary>
            ''' A captured ISDN address overrides EQN in both the record and the Shared value, and
            ''' is then cleared so it applies to this record only. The row is attached to the table
            ''' first and filled afterwards.
            ''' </summary>
            Private Sub BuildRecord(nvc As Specialized.NameValueCollection, line As String)
                If m_IsdnEQN IsNot Nothing Then
                    m_HuntValue_EQN = m_IsdnEQN
                    nvc("EQN") = m_HuntValue_EQN

                    m_IsdnEQN = Nothing

                End If
                Dim newrow As DataRow = CreateNewRow()
                m_dtReportData.Rows.Add(newrow)
                AddLineToDataTable(nvc, Trim(line), newrow)

            End Sub

            ''' <summary>
            ''' Every key must name a column, since setting an unknown column by name throws; keys
            ''' come only from Fields names and the MPAD label, the same names BuildDataTable uses.
            ''' </summary>
            Private Sub AddLineToDataTable(nvc As Specialized.NameValueCollection, line As String, row As DataRow)

                For i As Integer = 0 To (nvc.Count - 1)

                    row(nvc.Keys(i)) = nvc(i)
                Next

            End Sub

            ''' <summary>
            ''' True when the last key added to the collection is CAT.
            ''' </summary>
            Private Function IsNewRecord(nvc As NameValueCollection) As Boolean

                If nvc.Count > 0 Then
                    If Trim(nvc.Keys(nvc.Count - 1)) = [Enum].GetName(GetType(Fields), Fields.CAT) Then

                        Return True
                    End If
                End If

                Return False
            End Function

            ''' <summary>
            ''' Parses the first KEY = VALUE pair of a line and recurses on the rest while it still
            ''' contains "=". The key runs from the first letter up to "="; the value is the first
            ''' token after "=", either four hyphen-joined numbers or a run of word characters.
            ''' Example: "NPA = 214   DN = 5551234" gives NPA=214, and the remaining "   DN =
            ''' 5551234" is trimmed and parsed to DN=5551234. Keys not in Fields are dropped.
            ''' </summary>
            Private Sub GetKeyValueFromString(nvc As Specialized.NameValueCollection, line As String)


                If line.Contains("ISDN ACCESS DATA") Then
                    m_LookForIsdnAccess = True

                End If
                Dim key As String
                Dim intKey As Integer = 0
                Dim intEqualPosition As Integer


                Dim reg As String = "(?:\d+-\d+-\d+-\d+|\w*)"
                Dim m As Match

                ' While the flag is set, each line is searched for a four-part hyphenated number;
                ' only the first one found is kept, and finding it clears the flag.
                If m_LookForIsdnAccess Then
                    reg = "(?:\d+-\d+-\d+-\d+)"
                    ' Every "- " becomes "-" (start 1, all occurrences), so a number with a space
                    ' after a hyphen still fits the pattern.
                    line = Replace(line, "- ", "-", 1)

                    m = Regex.Match(Trim(line), reg)


                    If m.Success Then


                        If m_IsdnEQN Is Nothing Then

                            m_IsdnEQN = m.Value

                        End If

                        m_LookForIsdnAccess = False

                    End If

                End If

                If Not line.Contains("=") Then
                    Exit Sub

                End If

                line = Replace(line, "- ", "-", 1)

                ' The key must begin with a letter placed before "="; otherwise the length below
                ' is negative and Substring throws.
                Dim positionOfFirstLetter As Integer = GetPositionOfFirstLetter(line)
                intEqualPosition = InStr(line, "=")


                ' Both positions are 1-based, so the key starts at zero-based index first-1 and
                ' runs for (equals - first) characters, ending just before "=".
                Dim value As String = line.Substring((positionOfFirstLetter - 1), intEqualPosition - positionOfFirstLetter)
                value = Trim(value)

                Dim ReturningLine As String = ""

                ' Zero-based index intEqualPosition + 1 skips "=" and the one character after it.
                ' The alternation always matches at the start of the text, and \w* matches empty
                ' when the value begins with a non-word character.
                m = Regex.Match(Trim(line.Substring((intEqualPosition + 1), Len(line) - (intEqualPosition + 1))), reg)


                If m.Groups.Count > 0 Then
                    ReturningLine = m.Groups(0).Value
                    ReturningLine = Trim(ReturningLine)
                End If

                ' Len - (equals + 1) - Len(value) counts what follows "=", one more character and
                ' the value, and Right takes that many characters from the end of the line.
                Dim restOfLine As String = Right(line, Len(line) - (intEqualPosition + 1) - Len(ReturningLine))


                ' Tries positions 0 to FieldsUbound in order; MPAD is compared under its long
                ' label because keys are compared exactly as written in the line.
                intKey = 0
                Do
                    key = [Enum].GetName(GetType(Fields), intKey)
                    If key = [Enum].GetName(GetType(Fields), Fields.MPAD) Then key = "MULTIPLE PRIVATE ACCESS DN'S"

                    If key = value Then

                        GetKeyValueFromString_UpdateColumnData(value, ReturningLine, intKey, nvc)

                        Exit Do
                    End If

                    intKey += 1

                Loop While intKey <= Fields.FieldsUbound

                If restOfLine.Contains("=") Then

                    GetKeyValueFromString(nvc, Trim(restOfLine))
                End If

            End Sub


            ''' <summary>
            ''' Saves the value in its Shared m_HuntValue_ slot, then writes pairs so the record
            ''' holds every Fields position up to this key. If fewer positions are written than this
            ''' key's index, the missing ones are added in order from the Shared slots until this
            ''' key is written; otherwise only this pair is added. Example: with the count at 0,
            ''' "HGID = 12" (index 3) adds NPA, DN and the MPAD label from stored values, then
            ''' HGID=12, leaving the count at 4.
            ''' </summary>
            Private Sub GetKeyValueFromString_UpdateColumnData(key As String, value As String, indxEnum As Integer, ByRef nvc As Specialized.NameValueCollection)

                Select Case indxEnum
                    Case Fields.NPA
                        m_HuntValue_NPA = value

                    Case Fields.DN
                        m_HuntValue_DN = value

                    Case Fields.MPAD
                        m_HuntValue_MPAD = value

                    Case Fields.HGID
                        m_HuntValue_HGID = value

                    Case Fields.OPMODE
                        m_HuntValue_OPMODE = value

                    Case Fields.LNO
                        m_HuntValue_LNO = value
                        ' An LNO key arms the end-of-record test in BuildDataSet.
                        m_possibleEndRec = True

                    Case Fields.EQN
                        m_HuntValue_EQN = value

                    Case Fields.HGLDN
                        m_HuntValue_HGLDN = value

                    Case Fields.CAT
                        m_HuntValue_CAT = value

                End Select

                If m_HuntColumnCount < indxEnum Then

                    Do While (m_HuntColumnCount - 1) <> indxEnum

                        ' For CAT (index 8) with fewer than three positions written, backfilling
                        ' stops at once and CAT itself is not added.
                        If m_HuntColumnCount < 3 And indxEnum = 8 Then
                            Exit Do
                        End If


                        Select Case m_HuntColumnCount
                            Case 0
                                key = [Enum].GetName(GetType(Fields), Fields.NPA)
                                value = m_HuntValue_NPA

                            Case 1
                                key = [Enum].GetName(GetType(Fields), Fields.DN)
                                value = m_HuntValue_DN

                            Case 2
                                key = "MULTIPLE PRIVATE ACCESS DN'S"
                                value = m_HuntValue_MPAD

                            Case 3
                                key = [Enum].GetName(GetType(Fields), Fields.HGID)
                                value = m_HuntValue_HGID

                            Case 4
                                key = [Enum].GetName(GetType(Fields), Fields.OPMODE)
                                value = m_HuntValue_OPMODE

                            Case 5
                                key = [Enum].GetName(GetType(Fields), Fields.LNO)
                                value = m_HuntValue_LNO

                            Case 6
                                key = [Enum].GetName(GetType(Fields), Fields.EQN)
                                value = m_HuntValue_EQN

                            Case 7
                                key = [Enum].GetName(GetType(Fields), Fields.HGLDN)
                                value = m_HuntValue_HGLDN

                            Case 8
                                key = [Enum].GetName(GetType(Fields), Fields.CAT)
                                value = m_HuntValue_CAT
                        End Select
                        ' The count moves before Add, and the loop ends once the count is one past
                        ' this key's index, that is, right after this key has been written.
                        m_HuntColumnCount += 1
                        nvc.Add(key, value)
                    Loop
                Else
                    ' The count already covers this position (a repeated or out-of-order key), so
                    ' the pair is added as it stands.
                    m_HuntColumnCount += 1
                    nvc.Add(key, value)
                End If


            End Sub


            ''' <summary>
            ''' Parses one line into a collection of its own, so BuildNVC can replace keys that the
            ''' record already holds.
            ''' </summary>
            Private Function GetAllValuesFromLine(line As String) As Specialized.NameValueCollection
                Dim nvc As New Specialized.NameValueCollection()
                GetKeyValueFromString(nvc, line)

                Return nvc
            End Function

            ''' <summary>
            ''' Returns the 1-based position of the first letter, or 0 when there is none. InStr
            ''' finds the first occurrence of that character, which is the same place because no
            ''' earlier character is a letter.
            ''' </summary>
            Private Function GetPositionOfFirstLetter(line As String) As Integer

                Dim position As Integer
                For Each c As String In line

                    If Char.IsLetter(c) Then

                        position = InStr(line, c)

                        Exit For

                    End If

                Next

                Return position

            End Function

            ''' <summary>
            ''' Creates a detached row with the report table's schema; BuildRecord attaches it
            ''' before filling it.
            ''' </summary>
            Private Function CreateNewRow() As DataRow
                Dim newrow As DataRow = m_dtReportData.NewRow
                Return newrow

            End Function

            Private Sub AddRowToTable(valuesInOrder As ArrayList)
                m_dtReportData.LoadDataRow(valuesInOrder.ToArray, True)

            End Sub

            ''' <summary>
            ''' Columns follow Fields positions 0 to FieldsUbound, with MPAD named by its long label
            ''' so that parsed keys match column names.
            ''' </summary>
            Private Sub BuildDataTable()
                m_dtReportData = New DataTable()

                Dim col As DataColumn
                Dim indx As Integer = 0

                For indx = 0 To Fields.FieldsUbound

                    Dim name As String = [Enum].GetName(GetType(Fields), indx)
                    If name = [Enum].GetName(GetType(Fields), Fields.MPAD) Then name = "MULTIPLE PRIVATE ACCESS DN'S"

                    col = New DataColumn(name)
                    m_dtReportData.Columns.Add(col)

                Next

            End Sub

            Public Function GetTableForImport() As DataTable
                Return Nothing

            End Function

#Region "Enums"

            ''' <summary>
            ''' Positions 0 to 8 set the backfill order in GetKeyValueFromString_UpdateColumnData;
            ''' FieldsUbound is an alias of CAT that lets loops reach the last position.
            ''' </summary>
            Enum Fields

                NPA
                DN
                MPAD
                HGID
                OPMODE
                LNO
                EQN
                HGLDN
                CAT

                FieldsUbound = CAT
            End Enum

#End Region
        End Class
#End Region

#Region "Full Switch Dump - Set Device"


        ''' <summary>
        ''' Parses a full switch dump, VIEW sections made of KEY = VALUE lines, into one table per
        ''' section, then combines the DNCT, TSPDNCT, TSP and optional REMOTE DN/ALTERNATE PILOT DN
        ''' tables into a set-device table. The input is read twice through one reader: the first
        ''' pass creates tables and columns, the second fills one row per section instance.
        ''' ParseFile then removes duplicate rows and builds the set-device table, whose cleanup
        ''' queries the database through the outer Shared delegate.
        ''' </summary>
        Public Class FullSwitchDump

            ''' <summary>
            ''' Shared across instances; the reader in BuildDataSet_DoBuild closes this stream, so
            ''' each parse needs a new one.
            ''' </summary>
            Shared m_memoryStream As MemoryStream
            Dim m_filePath As String
            Dim m_dtReportData As DataTable

            ''' <summary>
            ''' Holds one table per section; Filter swaps it for a new DataSet of deduplicated
            ''' copies, and the final set-device table is added to that set.
            ''' </summary>
            Dim m_dsReport As New DataSet("Report")

            Public Sub New(filePath As String)
                m_filePath = filePath
            End Sub

            Public Sub New(memoryStream As MemoryStream)
                m_memoryStream = memoryStream
            End Sub

            ''' <summary>
            ''' m_filePath here is this instance's path, set only by the path constructor. When set,
            ''' it is read in preference to the stream.
            ''' ParseFile replaces m_dsReport with the filtered set, so call it once per instance.
            ''' </summary>
            Public Function ParseFile(Optional isDataSyncProject As Boolean = False) As DataSet

                If m_filePath IsNot Nothing Then
                    BuildDataSet(m_filePath)
                ElseIf m_memoryStream IsNot Nothing Then
                    BuildDataSet(m_memoryStream)
                End If

                Dim newFilter As Boolean = True

                If newFilter Then
                    Filter()
                End If


                ' isDataSyncProject switches the OPTIONS delimiter to a space and leaves out the
                ' REMOTE DN and ALTERNATE PILOT DN rows.
                CreateNewCairsTableFromSwitchData_SetDevice(isDataSyncProject)

                Return m_dsReport

            End Function

            Private Sub BuildDataSet(memoryStream As Stream)

                BuildDataSet_DoBuild(memoryStream)

            End Sub

            ''' <summary>
            ''' The Using disposes the reader and, with it, the stream passed in, whether a file or
            ''' the caller's MemoryStream. lineNumber is passed by reference to both passes, so an
            ''' error reports the line within the pass that failed.
            ''' </summary>
            Private Sub BuildDataSet_DoBuild(memoryStream As Stream)

                Using sr As StreamReader = New StreamReader(memoryStream)

                    Dim lineNumber As Integer = 1

                    Try
                        'Build the tables first so rows can be added to them
                        BuildDataSet_DoBuild_BuildTable(memoryStream, sr, lineNumber)

                        'Fill populated tables with rows
                        BuildDataSet_DoBuild_BuildRowValues(memoryStream, sr, lineNumber)

                    Catch ex As Exception
                        ' Wraps the per-line exception, which already names the line text, and
                        ' adds the line number.
                        Throw New ApplicationException("Failed to parse data on line " & lineNumber.ToString, ex)
                    End Try

                End Using

            End Sub

            ''' <summary>
            ''' First pass: reads to the end while tracking the current section, so each field line
            ''' can add a column to that section's table; no rows are created here.
            ''' </summary>
            Private Sub BuildDataSet_DoBuild_BuildTable(memoryStream As Stream, sr As StreamReader, ByRef lineNumber As Integer)

                Dim currentLine As String
                Dim currentTable As String = ""

                lineNumber = 1
                Do Until sr.EndOfStream

                    currentLine = sr.ReadLine

                    BuildDataSet_DoBuild_BuildTable_ProcessLine(currentLine, currentTable)

                    lineNumber += 1
                Loop

            End Sub

            ''' <summary>
            ''' Lines with "=" are a VIEW header (start or reuse a table), an EXEC'D or SDNDAT:DN
            ''' line (ignored), or a field that becomes a column of the current table. Lines without
            ''' "=" count only when they hold the REMOTE DN or ALTERNATE PILOT DN label, which opens
            ''' a table of that name. The second pass applies the same tests in the same order, so
            ''' the two must stay in step.
            ''' </summary>
            Private Sub BuildDataSet_DoBuild_BuildTable_ProcessLine(line As String, ByRef currentTable As String)

                Try

                    If line.Contains("=") Then
                        ' VIEW is found by substring, so any line with "=" that contains VIEW
                        ' anywhere is treated as a header.
                        If line.Contains(FullSwitchDump.KeyValue.KeyView) Then
                            currentTable = BuildDataSet_DoBuild_BuildTable_GetCurrentTable(line)
                        ElseIf line.Contains(FullSwitchDump.KeyValue.KeyExecD) Then
                            'Do nothing, it will be handled in the build rows method
                        ElseIf line.Contains(FullSwitchDump.KeyValue.KeySDNDAT) Then
                            'ignore this since we do not parsing the actual command in this report. 
                        Else
                            BuildDataSet_DoBuild_BuildTable_AddColumnIfMissing(line, currentTable)
                        End If
                    Else
                        If line.Contains(m_REMOTEDNTable) Then
                            currentTable = BuildDataSet_DoBuild_BuildTable_GetCurrentTable(line)
                        ElseIf line.Contains(m_ALTERNATEPILOTDNTable) Then
                            currentTable = BuildDataSet_DoBuild_BuildTable_GetCurrentTable(line)
                        End If
                    End If

                Catch ex As Exception
                    Throw New ApplicationException("Failed to build table while parsing the following data: " & line, ex)
                End Try

            End Sub

            ''' <summary>
            ''' KeyValue turns "VIEW = DNCT" into the value DNCT and a label line into its label; a
            ''' table with that name is created the first time it appears.
            ''' </summary>
            Private Function BuildDataSet_DoBuild_BuildTable_GetCurrentTable(line As String) As String

                Dim kv As FullSwitchDump.KeyValue = New FullSwitchDump.KeyValue(line)

                Dim currentTable As String = kv.Value

                If Not m_dsReport.Tables.Contains(currentTable) Then
                    Dim dt As DataTable = New DataTable(currentTable)
                    m_dsReport.Tables.Add(dt)
                End If

                Return currentTable

            End Function

            ''' <summary>
            ''' A key with an empty value creates no column. A field line with a value that comes
            ''' before any header throws, because the current table name is still blank. New columns
            ''' hold strings.
            ''' </summary>
            Private Sub BuildDataSet_DoBuild_BuildTable_AddColumnIfMissing(line As String, currentTable As String)

                Dim kv As FullSwitchDump.KeyValue = New FullSwitchDump.KeyValue(line)

                If kv.Value <> "" Then

                    If Not m_dsReport.Tables.Contains(currentTable) Then
                        Throw New ApplicationException(currentTable & " was not found in existing parse tables.")
                    End If

                    If Not m_dsReport.Tables.Item(currentTable).Columns.Contains(kv.Key) Then
                        Dim col As DataColumn = New DataColumn(kv.Key, GetType(System.String))
                        m_dsReport.Tables.Item(currentTable).Columns.Add(col)
                    End If

                End If

            End Sub

            ''' <summary>
            ''' Second pass: rewinds the underlying stream so the same reader reads the input again
            ''' from the first line. Each header commits the row built so far, and the last row is
            ''' committed after the loop.
            ''' </summary>
            Private Sub BuildDataSet_DoBuild_BuildRowValues(memoryStream As Stream, sr As StreamReader, ByRef lineNumber As Integer)


                Dim currentLine As String
                Dim currentRow As DataRow = Nothing
                Dim currentTableName As String = ""

                memoryStream.Position = 0
                lineNumber = 1
                Do Until sr.EndOfStream

                    currentLine = sr.ReadLine

                    BuildDataSet_DoBuild_BuildRowValues_ProcessLine(currentLine, currentRow, currentTableName)

                    lineNumber += 1
                Loop

                ' The final section instance has no header after it, so its row is added here.
                If Not currentRow Is Nothing Then
                    m_dsReport.Tables.Item(currentTableName).Rows.Add(currentRow)
                End If

            End Sub

            Private Sub BuildDataSet_DoBuild_BuildRowValues_ProcessLine(line As String, ByRef currentRow As DataRow, ByRef currentTableName As String)

                Try

                    If line.Contains("=") Then
                        If line.Contains(FullSwitchDump.KeyValue.KeyView) Then
                            BuildDataSet_DoBuild_BuildRowValues_GetValues(line, currentRow, currentTableName)
                        ElseIf line.Contains(FullSwitchDump.KeyValue.KeyExecD) Then
                            'Do nothing
                        ElseIf line.Contains(FullSwitchDump.KeyValue.KeySDNDAT) Then
                            'ignore this since we do not parsing the actual command in this report. 
                        Else
                            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(line, currentRow)
                        End If
                    Else
                        If line.Contains(m_REMOTEDNTable) Then
                            BuildDataSet_DoBuild_BuildRowValues_GetValues(line, currentRow, currentTableName)
                        ElseIf line.Contains(m_ALTERNATEPILOTDNTable) Then
                            BuildDataSet_DoBuild_BuildRowValues_GetValues(line, currentRow, currentTableName)
                        End If
                    End If

                Catch ex As Exception
                    Throw New ApplicationException("Failed to build row values while parsing the following data: " & line, ex)
                End Try

            End Sub

            ''' <summary>
            ''' Commits the pending row to its table, then starts a detached row in the table named
            ''' by the header; the tables exist from the first pass.
            ''' </summary>
            Private Sub BuildDataSet_DoBuild_BuildRowValues_GetValues(line As String, ByRef currentRow As DataRow, ByRef currentTableName As String)

                If Not currentRow Is Nothing Then
                    m_dsReport.Tables.Item(currentTableName).Rows.Add(currentRow)
                End If

                Dim kv As FullSwitchDump.KeyValue = New FullSwitchDump.KeyValue(line)

                currentTableName = kv.Value
                currentRow = m_dsReport.Tables.Item(currentTableName).NewRow

            End Sub

            ''' <summary>
            ''' Sets one field on the pending row; a key repeated within the same section instance
            ''' is appended after a comma, so "DN = 202-401" then "DN = 235-1" leave
            ''' "202-401,235-1". Keys whose column was never created, because they had only empty
            ''' values in the first pass, are skipped.
            ''' </summary>
            Private Sub BuildDataSet_DoBuild_BuildRowValues_UpdateValue(line As String, currentRow As DataRow)

                Dim kv As FullSwitchDump.KeyValue = New FullSwitchDump.KeyValue(line)

                If kv.Key <> "" AndAlso currentRow.Table.Columns.Contains(kv.Key) Then
                    If currentRow.Item(kv.Key) Is DBNull.Value Then
                        currentRow.Item(kv.Key) = kv.Value
                    Else
                        Dim currentValue As String = currentRow.Item(kv.Key).ToString
                        currentRow.Item(kv.Key) = currentValue & "," & kv.Value
                    End If
                End If

            End Sub

            ''' <summary>
            ''' Opens the file and hands its stream to the stream overload, whose reader closes it;
            ''' the position is reset to 0 after the read so parsing starts at the first byte.
            ''' </summary>
            Private Sub BuildDataSet(filePath As String)

                Dim msg As String = "Cairs attempted to read a file using the following parameters:" & vbCrLf & vbCrLf & "File Path:" & filePath

                If File.Exists(filePath) Then

                    Dim fileInfor As New FileInfo(filePath)

                    Dim fileStream As FileStream = fileInfor.OpenRead

                    Dim lengthOfFile As Long = fileStream.Length
                    Dim bytes((lengthOfFile)) As Byte
                    fileStream.Read(bytes, 0, lengthOfFile)
                    fileStream.Position = 0
                    BuildDataSet(fileStream)
                Else
                    Throw New FileNotFoundException(msg & " The program was unable to locate file location:", filePath)
                End If

            End Sub

            ''' <summary>
            ''' Replaces each section table with its filtered copy in a new DataSet; afterwards
            ''' m_dsReport refers to the copies only.
            ''' </summary>
            Private Sub Filter()

                Dim dt As New DataTable
                Dim ds As New DataSet

                For Each tbl As DataTable In m_dsReport.Tables

                    dt = FilterFaster(tbl)
                    ds.Tables.Add(dt)

                Next

                m_dsReport = ds
            End Sub

            ''' <summary>
            ''' ToTable with distinct True keeps one copy of rows that are equal in every column and
            ''' keeps the table name. Sections not listed fall through to an empty, unnamed table,
            ''' which the DataSet adds under a generated name, so their data does not reach the
            ''' builders.
            ''' </summary>
            Private Function FilterFaster(tbl As DataTable) As DataTable

                Dim dv As DataView
                dv = New DataView(tbl)

                Dim dt As New DataTable
                Dim tableFields(tbl.Columns.Count - 1) As String

                Dim i As Integer
                For i = 0 To tbl.Columns.Count - 1
                    tableFields(i) = tbl.Columns(i).ToString
                Next

                Select Case tbl.TableName
                    Case m_ALTERNATEPILOTDNTable
                        dt = dv.ToTable(m_ALTERNATEPILOTDNTable, True, tableFields)
                    Case m_REMOTEDNTable
                        dt = dv.ToTable(m_REMOTEDNTable, True, tableFields)
                    Case m_DNCTTable
                        dt = dv.ToTable(m_DNCTTable, True, tableFields)
                    Case m_DNTable
                        dt = dv.ToTable(m_DNTable, True, tableFields)
                    Case m_MLTERMTable
                        dt = dv.ToTable(m_MLTERMTable, True, tableFields)
                    Case m_TSPTable
                        dt = dv.ToTable(m_TSPTable, True, tableFields)
                    Case m_TSPDNCTTable
                        dt = dv.ToTable(m_TSPDNCTTable, True, tableFields)
                End Select

                Return dt

            End Function

            ''' <summary>
            ''' Rows.Remove takes the row out immediately rather than marking it deleted, so a
            ''' caller iterating the rows must stop after calling this.
            ''' </summary>
            Private Sub DeleteRow(tbl As DataTable, rowToDelete As DataRow)
                tbl.Rows.Remove(rowToDelete)

            End Sub

            ''' <summary>
            ''' True when every column's text matches; comparing ToString results makes DBNull equal
            ''' to an empty string.
            ''' </summary>
            Private Function CompareRows(row1 As DataRow, row2 As DataRow) As Boolean

                For i As Integer = 0 To row1.Table.Columns.Count - 1

                    If row1.Item(i).ToString <> row2.Item(i).ToString Then
                        Return False
                    End If

                Next

                Return True

            End Function

            ''' <summary>
            ''' Removes the column added by AddIndexColumn if it is present.
            ''' </summary>
            Private Sub RemoveIndexColumn(tbl As DataTable)
                If tbl.Columns.Contains("Index") Then
                    tbl.Columns.Remove("Index")
                End If
            End Sub

            ''' <summary>
            ''' Adds an Int32 Index column numbered 0, 1, 2 and so on in the current row order.
            ''' </summary>
            Private Sub AddIndexColumn(tbl As DataTable)
                Dim col As New DataColumn("Index", GetType(System.Int32))
                tbl.Columns.Add(col)

                Dim indx As Integer = 0
                For Each row As DataRow In tbl.Rows
                    row.Item("Index") = indx
                    indx += 1
                Next

            End Sub

#Region "Enums"
            ''' <summary>
            ''' These *_FileFields enums are used only through ToString as column names, so their
            ''' numbers do not matter but each name must be spelled exactly like the key in the
            ''' dump.
            ''' </summary>
            Public Enum MLTERM_FileFields
                EQN = 0
                'Devices Switch name
                HGID = 1
                LNO = 2
                'Line NumberCXDN
                CT = 3
                NPA = 4
                'NPA
                DN = 5
                'DN
                DEST = 6
            End Enum

            Public Enum TSPDNCT_FileFields
                EQN = 0
                TSPID = 1
                NPA = 2
                'PhaseDN Number
                DN = 3
                CT = 4
                FKMPINUM = 5
                ALERTPAT = 6
                AUTH = 7
                DNCA = 8
                DNKEY = 9
                HGLDN = 10
                'Hunt Group
                HGID = 11
                'Hunt Group ID
                LNO = 12
                'HuntLine Number
                DEST = 13
            End Enum
            Public Enum DNCT_FileFields
                'Phase DN number
                NPA = 0
                DN = 1
                EQN = 2
                CT = 3
                CAT = 4
                LCC = 5
                RAX = 6
                COS = 7
                COSDAT = 8
                DIV = 9
                CFRC = 10
                CFVLIM = 11
                CFBLLIM = 12
                CFDALIM = 13
                ABB = 14
                CLACOS = 15
                CXDN = 16
                CXGRP = 17
                STATUS = 18
                FRL = 19
                CATCOD = 20
                CSTMGRP = 21
                TRARSTR = 22
                LNATT = 23
                LTT = 24
                MWI = 25
                CLOSS = 26
                CRBLIM = 27
                HGID = 28
                LNO = 29
                CHRG = 30
                IACOS = 31
                ORIG1 = 32
                RSU1 = 33
                RUS2 = 34
                CXSCOS = 35
                CPUGRP = 36
                NOHUNTDN = 37
                CXLCOS = 38
                PREC = 39
                ORIG2 = 40
                ORIG3 = 41
                DEST = 42
                PDCCHT = 43
                BLKCT = 44
            End Enum
            Public Enum ALTERNATEPILOTDN_FileFields
                NPA = 0
                DN = 1
                DEST = 2
            End Enum
            Public Enum DN_FileFields
                'Phase DN number
                NPA = 0
                DN = 1
                EQN = 2
                BCHDN = 3
                BCDN = 4
                BCHCT = 5
                IBCHCT = 6
                OBCHCT = 7
                CT = 8
                LNATT = 9
                COS = 10
                HGLDN = 11
                'Hunt Group
                HGID = 12
                'Hunt Group ID
                LNO = 13
                'HuntLine Number
                IACOS = 14
            End Enum
            Public Enum REMOTEDN_FileFields
                NPA = 0
                'PhaseDN Number
                DN = 1
                DEST = 2
            End Enum
            Public Enum TSP_FileFields
                EQN = 0
                USID = 1
                TSPID = 2
                TERMLIM = 3
                TSPCOS = 4
                FKMP = 5
                TRANCOND = 6
                CPDDN = 7
                ICOMCA = 8
            End Enum

            ''' <summary>
            ''' Column names and order of the final set-device table;
            ''' ParseSDNDATReport_DataSyncProject reads LineClassCode and IntercomGroup by their
            ''' positions 3 and 13 in this layout.
            ''' </summary>
            Public Enum FinalOutputFields
                Number
                Port
                SetType
                LineClassCode
                DataLineClassCode
                ButtonNumber
                CallAppearanceNumber
                FeatureKeyMap
                RAX
                RingType
                OPTIONS
                CXGRP
                CallPickUpGroup
                IntercomGroup
                IntercomAddress

                ClassOfService
                ClassOfRestriction
                DataClassOfService
                DataClassOfRestriction
            End Enum


            ''' <summary>
            ''' Columns of the working table. They are added in a different order from this
            ''' declaration (BLKCT comes before the three TSP columns), and CleanUpTempCairsData
            ''' relies on that added order: 1 port, 2 set type, 6 button, 7 call appearance, 8
            ''' feature key map.
            ''' </summary>
            Enum TempOutputFields
                DNCT_DN_CXDN_Number
                DNCT_TSPDNCT_EQN_Port
                DNCT_CAT_SetType
                DNCT_LCC_LineClassCode
                DNCT_LCC_DataLineClassCode

                TSPDNCT_AUTH_Features
                TSPDNCT_DNCA_DNKEY_ButtonNumber
                TSPDNCT_DNCA_DNKEY_CallAppearanceNumber
                TSP_FKMName_FeatureKeyMap

                DNCT_RAX

                TSPDNCT_ALERTPAT

                DNCT_COS_Features
                DNCT_COSDAT_Features
                DNCT_DIV_Features

                DNCT_CXGRP
                DNCT_ABB_Features
                DNCT_CLACOS_Features

                DNCT_CXSCOS_CXLCOS_Features
                DNCT_CPUGRP_CallPickUpGroup
                DNCT_PREC_Features
                TSP_TSPCOS_Features
                TSP_TRANCOND_Features
                TSP_ICOMCA_IntercomGroup

                'hold for now to check for CHAId /CHOPT
                DNCT_BLKCT_Features

            End Enum


#End Region

#Region "Output Helper Code"

            'Takes a string ex: KEY = VALUE
            'and builds an object with the properties

            Private Class KeyValue
                ''' <summary>
                ''' Splits one dump line into Key and Value. A line containing the REMOTE DN or
                ''' ALTERNATE PILOT DN label becomes a VIEW of that label, tested in that order
                ''' before any split. Otherwise a line with exactly one "=" gives a trimmed key and
                ''' value with every comma and semicolon removed, and any other line leaves both
                ''' empty. Example: "   COS = ABC,DEF;" gives Key "COS" and Value "ABCDEF", so
                ''' commas in stored values come only from joining repeated keys.
                ''' </summary>
                Public Key As String
                Public Value As String

                ''' <summary>
                ''' These two repeat the outer table-name constants; the parsing passes test lines
                ''' with the outer ones, so each pair must stay equal.
                ''' </summary>
                Public Const KeyRemoteDN As String = "REMOTE DN"
                Public Const KeyView As String = "VIEW"
                Public Const KeyAlternatePilotDN As String = "ALTERNATE PILOT DN"
                ''' <summary>
                ''' Markers for lines that both parsing passes skip.
                ''' </summary>
                Public Const KeyExecD As String = "EXEC'D"
                Public Const KeySDNDAT As String = "SDNDAT:DN"


                Public Sub New(lineWithEquals As String)

                    Key = ""
                    Value = ""

                    If lineWithEquals.Contains(KeyRemoteDN) Then

                        Me.Key = KeyView
                        Me.Value = KeyRemoteDN

                    ElseIf lineWithEquals.Contains(KeyAlternatePilotDN) Then

                        Me.Key = KeyView
                        Me.Value = KeyAlternatePilotDN

                    Else

                        Dim tokens() As String = Split(lineWithEquals, "=")

                        If tokens.Length = 2 Then
                            Me.Key = Trim(RBC(tokens(0)))
                            Me.Value = Trim(RBC(tokens(1)))
                        End If

                    End If

                End Sub

                ''' <summary>
                ''' Regex.Replace with a plain "," or ";" pattern removes every occurrence.
                ''' </summary>
                Private Function RBC(str As String) As String
                    Dim newStr As String = System.Text.RegularExpressions.Regex.Replace(str, ",", "")
                    newStr = System.Text.RegularExpressions.Regex.Replace(newStr, ";", "")
                    Return newStr
                End Function

            End Class

#End Region

            ''' <summary>
            ''' Query callback signature: table name, search group, a fill-schema flag and an ORDER
            ''' BY text; every call shown passes True and an empty order.
            ''' </summary>
            Delegate Function DoSelectWithoutDisplay(tableName As String, searchGroup As Search.Group, fillSchema As Boolean, orderByClause As String) As DataTable

#Region "Output Helper Functions"

            ''' <summary>
            ''' Returns the comma items of duplicatesToCheck that are not yet in stringToSearch,
            ''' joined by commas. An item counts as present when it equals the first item, equals
            ''' the last item, or appears as ",item,". Example: "A,B,C" with "B,D" returns "D". If
            ''' either argument is empty, duplicatesToCheck comes back unchanged. If stringToSearch
            ''' has no comma, none of the tests can succeed, so every item is returned.
            ''' </summary>
            Private Function removeDuplicatesFromString(stringToSearch As String, duplicatesToCheck As String) As String

                Dim newString As String = ""
                Dim arrDuplicatesToCheck() As String
                Dim indxDuplicateToCheck As Integer
                Dim position As Integer
                Dim positionLast As Integer
                Dim searchString1 As String = ""
                Dim searchString2 As String = ""

                If stringToSearch = "" OrElse duplicatesToCheck = "" Then
                    newString = duplicatesToCheck
                Else

                    arrDuplicatesToCheck = duplicatesToCheck.Split(",")
                    position = InStr(stringToSearch, ",")
                    positionLast = InStrRev(stringToSearch, ",")

                    If position > 0 Then searchString1 = Left(stringToSearch, position - 1)
                    If positionLast > 0 Then searchString2 = Mid(stringToSearch, positionLast + 1)

                    For indxDuplicateToCheck = 0 To UBound(arrDuplicatesToCheck)
                        If searchString1 <> arrDuplicatesToCheck(indxDuplicateToCheck) And searchString2 <> arrDuplicatesToCheck(indxDuplicateToCheck) Then
                            position = InStr(stringToSearch, "," & arrDuplicatesToCheck(indxDuplicateToCheck) & ",")
                            If position = 0 Then
                                'add to end of string
                                If newString = "" Then
                                    newString = arrDuplicatesToCheck(indxDuplicateToCheck)
                                Else
                                    newString = newString & "," & arrDuplicatesToCheck(indxDuplicateToCheck)
                                End If
                            Else
                                'already in the string
                            End If
                        Else
                            'already in the string
                        End If
                    Next

                End If

                Return newString

            End Function

#End Region

#Region "Output"

            ''' <summary>
            ''' This function will build the final cairs product in a table to be processed by a sync method
            ''' </summary>
            ''' <param name="isDataSyncProject">bool determines if we should clean up the devices being pulled in </param>
            Private Sub CreateNewCairsTableFromSwitchData_SetDevice(Optional isDataSyncProject As Boolean = False)

                ' Builds the set-device output in stages on a working table. DNCT rows come first,
                ' one per port; TSPDNCT adds or fills button rows that depend on them; TSP data is
                ' copied onto matching ports; REMOTE DN/ALTERNATE PILOT DN rows are added outside
                ' sync mode; cleanup queries the database; AUTH comes last because it targets
                ' button-1 rows that cleanup assigns. The working rows are then mapped to the
                ' final table, with OPTIONS assembled from the feature columns.
                Dim delimeter As String = ","

                Dim dtReportData As New DataTable
                'here we need to change the delimeter to a space for now until we modify the data sync
                'project to fit the needs of this patch
                If isDataSyncProject Then
                    delimeter = " "

                End If


                dtReportData.Columns.Add(TempOutputFields.DNCT_DN_CXDN_Number.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.DNCT_TSPDNCT_EQN_Port.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.DNCT_CAT_SetType.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.DNCT_LCC_LineClassCode.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.DNCT_LCC_DataLineClassCode.ToString, GetType(String))

                dtReportData.Columns.Add(TempOutputFields.TSPDNCT_AUTH_Features.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.TSPDNCT_DNCA_DNKEY_ButtonNumber.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.TSPDNCT_DNCA_DNKEY_CallAppearanceNumber.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.TSP_FKMName_FeatureKeyMap.ToString, GetType(String))

                dtReportData.Columns.Add(TempOutputFields.DNCT_RAX.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.TSPDNCT_ALERTPAT.ToString, GetType(String))

                dtReportData.Columns.Add(TempOutputFields.DNCT_COS_Features.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.DNCT_COSDAT_Features.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.DNCT_DIV_Features.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.DNCT_CXGRP.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.DNCT_ABB_Features.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.DNCT_CLACOS_Features.ToString, GetType(String))

                dtReportData.Columns.Add(TempOutputFields.DNCT_CXSCOS_CXLCOS_Features.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.DNCT_CPUGRP_CallPickUpGroup.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.DNCT_PREC_Features.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.DNCT_BLKCT_Features.ToString, GetType(String))

                dtReportData.Columns.Add(TempOutputFields.TSP_TSPCOS_Features.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.TSP_TRANCOND_Features.ToString, GetType(String))
                dtReportData.Columns.Add(TempOutputFields.TSP_ICOMCA_IntercomGroup.ToString, GetType(String))

                ' The working table takes the set-device name but is never added to m_dsReport;
                ' only the final table is.
                dtReportData.TableName = m_SetDeviceTable

                ' A section missing from the dump gives Nothing here, and every builder checks for
                ' that.
                CreateNewCairsTableFromSwitchData_SetDevice_DNCT(m_dsReport.Tables(m_DNCTTable), dtReportData)
                CreateNewCairsTableFromSwitchData_SetDevice_TSPDNCT(m_dsReport.Tables(m_TSPDNCTTable), dtReportData)

                CreateNewCairsTableFromSwitchData_SetDevice_TSP(m_dsReport.Tables(m_TSPTable), dtReportData)

                ' These rows are added after the TSPDNCT step, whose row scans convert number and
                ' port with CStr and so need both to be set on every row.
                If Not isDataSyncProject Then
                    'for sync project do not load the below tables for now:
                    CreateNewCairsTableFromSwitchData_SetDevice_REMOTEDN_ALTERNATEPILOTDN(m_dsReport.Tables(m_REMOTEDNTable), dtReportData, REMOTEDN_FileFields.DN.ToString, m_REMOTEDN)
                    CreateNewCairsTableFromSwitchData_SetDevice_REMOTEDN_ALTERNATEPILOTDN(m_dsReport.Tables(m_ALTERNATEPILOTDNTable), dtReportData, ALTERNATEPILOTDN_FileFields.DN.ToString, m_ALTPILOTDN)

                End If

                ' Cleanup runs before the AUTH step so that rows it sets to button 1 can receive
                ' AUTH.
                CleanUpTempCairsData(dtReportData)

                CreateNewCairsTableFromSwitchData_SetDevice_TSPDNCT_AddAUTH(m_dsReport.Tables(m_TSPDNCTTable), dtReportData)

                'Create final table for display on CAiRS screen
                Dim dtFinalCairs As New DataTable

                dtFinalCairs.Columns.Add(FinalOutputFields.Number.ToString, GetType(String))
                dtFinalCairs.Columns.Add(FinalOutputFields.Port.ToString, GetType(String))
                dtFinalCairs.Columns.Add(FinalOutputFields.SetType.ToString, GetType(String))
                dtFinalCairs.Columns.Add(FinalOutputFields.LineClassCode.ToString, GetType(String))
                dtFinalCairs.Columns.Add(FinalOutputFields.DataLineClassCode.ToString, GetType(String))
                dtFinalCairs.Columns.Add(FinalOutputFields.ButtonNumber.ToString, GetType(String))
                dtFinalCairs.Columns.Add(FinalOutputFields.CallAppearanceNumber.ToString, GetType(String))
                dtFinalCairs.Columns.Add(FinalOutputFields.FeatureKeyMap.ToString, GetType(String))

                dtFinalCairs.Columns.Add(FinalOutputFields.RAX.ToString, GetType(String))
                dtFinalCairs.Columns.Add(FinalOutputFields.RingType.ToString, GetType(String))
                dtFinalCairs.Columns.Add(FinalOutputFields.OPTIONS.ToString, GetType(String))
                dtFinalCairs.Columns.Add(FinalOutputFields.CXGRP.ToString, GetType(String))
                dtFinalCairs.Columns.Add(FinalOutputFields.CallPickUpGroup.ToString, GetType(String))
                dtFinalCairs.Columns.Add(FinalOutputFields.IntercomGroup.ToString, GetType(String))

                dtFinalCairs.TableName = m_SetDeviceTable

                Dim drFinal As DataRow
                Dim tempOptions As String = ""

                Dim tempButtonNumber As Integer
                Dim tempCallAppearanceNumber As Integer

                ' Button and call appearance become integers: a blank button gives 0 and 1,
                ' otherwise both are converted, so a non-blank button needs a numeric call
                ' appearance too.
                For Each drTemp As DataRow In dtReportData.Rows

                    If drTemp(TempOutputFields.TSPDNCT_DNCA_DNKEY_ButtonNumber.ToString).ToString Is DBNull.Value Then
                        tempButtonNumber = 0
                        tempCallAppearanceNumber = 1
                    ElseIf drTemp(TempOutputFields.TSPDNCT_DNCA_DNKEY_ButtonNumber.ToString).ToString = "" Then
                        tempButtonNumber = 0
                        tempCallAppearanceNumber = 1
                    Else
                        tempButtonNumber = CInt(drTemp(TempOutputFields.TSPDNCT_DNCA_DNKEY_ButtonNumber.ToString).ToString)
                        tempCallAppearanceNumber = CInt(drTemp(TempOutputFields.TSPDNCT_DNCA_DNKEY_CallAppearanceNumber.ToString).ToString)
                    End If

                    drFinal = dtFinalCairs.NewRow

                    drFinal(FinalOutputFields.Number.ToString) = drTemp(TempOutputFields.DNCT_DN_CXDN_Number.ToString).ToString
                    drFinal(FinalOutputFields.Port.ToString) = drTemp(TempOutputFields.DNCT_TSPDNCT_EQN_Port.ToString).ToString
                    drFinal(FinalOutputFields.SetType.ToString) = drTemp(TempOutputFields.DNCT_CAT_SetType.ToString).ToString
                    drFinal(FinalOutputFields.LineClassCode.ToString) = drTemp(TempOutputFields.DNCT_LCC_LineClassCode.ToString).ToString
                    drFinal(FinalOutputFields.DataLineClassCode.ToString) = drTemp(TempOutputFields.DNCT_LCC_DataLineClassCode.ToString).ToString
                    drFinal(FinalOutputFields.ButtonNumber.ToString) = tempButtonNumber
                    drFinal(FinalOutputFields.CallAppearanceNumber.ToString) = tempCallAppearanceNumber
                    drFinal(FinalOutputFields.FeatureKeyMap.ToString) = drTemp(TempOutputFields.TSP_FKMName_FeatureKeyMap.ToString).ToString

                    drFinal(FinalOutputFields.RAX.ToString) = drTemp(TempOutputFields.DNCT_RAX.ToString).ToString
                    drFinal(FinalOutputFields.RingType.ToString) = drTemp(TempOutputFields.TSPDNCT_ALERTPAT.ToString).ToString


                    ' Each feature text is trimmed, and the blocks below append it to tempOptions
                    ' after dropping items already present, using the delimiter. Example with
                    ' commas: AUTH "TSPDNCT X", COS "A,B" and TSPCOS "B,C" give "TSPDNCT X,A,B,C",
                    ' because B matches the last item on the second pass.
                    Dim auth As String = Trim(drTemp(TempOutputFields.TSPDNCT_AUTH_Features.ToString).ToString)
                    Dim cos As String = Trim(drTemp(TempOutputFields.DNCT_COS_Features.ToString).ToString)
                    Dim cosdat As String = Trim(drTemp(TempOutputFields.DNCT_COSDAT_Features.ToString).ToString)
                    Dim divAssign As String = Trim(drTemp(TempOutputFields.DNCT_DIV_Features.ToString).ToString)
                    Dim abbAssign As String = Trim(drTemp(TempOutputFields.DNCT_ABB_Features.ToString).ToString)
                    Dim clacos As String = Trim(drTemp(TempOutputFields.DNCT_CLACOS_Features.ToString).ToString)

                    Dim cxscos_cxlcos As String = Trim(drTemp(TempOutputFields.DNCT_CXSCOS_CXLCOS_Features.ToString).ToString)
                    Dim prec As String = Trim(drTemp(TempOutputFields.DNCT_PREC_Features.ToString).ToString)
                    Dim blkct As String = Trim(drTemp(TempOutputFields.DNCT_BLKCT_Features.ToString).ToString)
                    Dim tspCos As String = Trim(drTemp(TempOutputFields.TSP_TSPCOS_Features.ToString).ToString)
                    Dim tranCond As String = Trim(drTemp(TempOutputFields.TSP_TRANCOND_Features.ToString).ToString)

                    ' tempOptions is cleared at the end of each row, so the list starts with AUTH
                    ' only when AUTH is present.
                    If auth <> "" Then
                        tempOptions = auth
                    End If

                    cos = removeDuplicatesFromString(tempOptions, cos)
                    If cos <> "" Then
                        If tempOptions <> "" Then
                            tempOptions = tempOptions & delimeter & cos
                        Else
                            tempOptions = cos
                        End If
                    End If

                    cosdat = removeDuplicatesFromString(tempOptions, cosdat)
                    If cosdat <> "" Then
                        If tempOptions <> "" Then
                            tempOptions = tempOptions & delimeter & cosdat
                        Else
                            tempOptions = cosdat
                        End If
                    End If

                    divAssign = removeDuplicatesFromString(tempOptions, divAssign)
                    If divAssign <> "" Then
                        If tempOptions <> "" Then
                            tempOptions = tempOptions & delimeter & divAssign
                        Else
                            tempOptions = divAssign
                        End If
                    End If

                    abbAssign = removeDuplicatesFromString(tempOptions, abbAssign)
                    If abbAssign <> "" Then
                        If tempOptions <> "" Then
                            tempOptions = tempOptions & delimeter & abbAssign
                        Else
                            tempOptions = abbAssign
                        End If
                    End If

                    clacos = removeDuplicatesFromString(tempOptions, clacos)
                    If clacos <> "" Then
                        If tempOptions <> "" Then
                            tempOptions = tempOptions & delimeter & clacos
                        Else
                            tempOptions = clacos
                        End If
                    End If

                    cxscos_cxlcos = removeDuplicatesFromString(tempOptions, cxscos_cxlcos)
                    If cxscos_cxlcos <> "" Then
                        If tempOptions <> "" Then
                            tempOptions = tempOptions & delimeter & cxscos_cxlcos
                        Else
                            tempOptions = cxscos_cxlcos
                        End If
                    End If

                    prec = removeDuplicatesFromString(tempOptions, prec)
                    If prec <> "" Then
                        If tempOptions <> "" Then
                            tempOptions = tempOptions & delimeter & prec
                        Else
                            tempOptions = prec
                        End If
                    End If

                    blkct = removeDuplicatesFromString(tempOptions, blkct)
                    If blkct <> "" Then
                        If tempOptions <> "" Then
                            tempOptions = tempOptions & delimeter & blkct
                        Else
                            tempOptions = blkct
                        End If
                    End If

                    tspCos = removeDuplicatesFromString(tempOptions, tspCos)
                    If tspCos <> "" Then
                        If tempOptions <> "" Then
                            tempOptions = tempOptions & delimeter & tspCos
                        Else
                            tempOptions = tspCos
                        End If
                    End If

                    tranCond = removeDuplicatesFromString(tempOptions, tranCond)
                    If tranCond <> "" Then
                        If tempOptions <> "" Then
                            tempOptions = tempOptions & delimeter & tranCond
                        Else
                            tempOptions = tranCond
                        End If
                    End If

                    ' In sync mode every comma and hyphen becomes a space, so "TRANCOND-X,A" turns
                    ' into "TRANCOND X A".
                    If isDataSyncProject Then
                        tempOptions = Replace(tempOptions, ",", delimeter)
                        tempOptions = Replace(tempOptions, "-", delimeter)
                    End If

                    drFinal(FinalOutputFields.OPTIONS.ToString) = tempOptions
                    drFinal(FinalOutputFields.CXGRP.ToString) = drTemp(TempOutputFields.DNCT_CXGRP.ToString).ToString


                    ' The call pickup group is kept only on buttons 0 and 1.
                    If tempButtonNumber < 2 Then
                        drFinal(FinalOutputFields.CallPickUpGroup.ToString) = drTemp(TempOutputFields.DNCT_CPUGRP_CallPickUpGroup.ToString).ToString

                    Else
                        drFinal(FinalOutputFields.CallPickUpGroup.ToString) = ""
                    End If


                    drFinal(FinalOutputFields.IntercomGroup.ToString) = drTemp(TempOutputFields.TSP_ICOMCA_IntercomGroup.ToString).ToString
                    dtFinalCairs.Rows.Add(drFinal)

                    tempOptions = ""

                Next

                'LastCleanup
                CleanInfoOffButtons(dtFinalCairs)
                ' Added to the filtered DataSet under the set-device name, which is the table
                ' ParseSDNDATReport looks up.
                m_dsReport.Tables.Add(dtFinalCairs)

            End Sub

            ''' <summary>
            ''' Adds one working row per source row with only the number and a set-type label; port
            ''' and button stay empty, and a missing DN column gives an empty number.
            ''' </summary>
            Private Sub CreateNewCairsTableFromSwitchData_SetDevice_REMOTEDN_ALTERNATEPILOTDN(dt As DataTable, ByRef dtCairs As DataTable, fieldToLookFor As String, recordType As String)

                Dim dr As DataRow

                If Not dt Is Nothing Then
                    Dim tempDN As String = ""

                    For Each drTemp As DataRow In dt.Rows
                        tempDN = GetDataIfColumnExists(dt, drTemp, fieldToLookFor, "")
                        dr = dtCairs.NewRow
                        dr(TempOutputFields.DNCT_DN_CXDN_Number.ToString) = tempDN
                        dr(TempOutputFields.DNCT_CAT_SetType.ToString) = recordType
                        dtCairs.Rows.Add(dr)
                    Next
                End If

            End Sub

            ''' <summary>
            ''' Walks the DNCT rows in dump order. A VI row adds one working row per comma-separated
            ''' port in its EQN, all sharing number, set type, line class code and feature values. A
            ''' CMD row writes its line class code as the data line class code of the row added
            ''' last, so it must follow the VI row it belongs to. Rows with any other CT are
            ''' skipped.
            ''' </summary>
            Private Sub CreateNewCairsTableFromSwitchData_SetDevice_DNCT(dt As DataTable, ByRef dtCairs As DataTable)

                Dim dr As DataRow
                Dim tempDNNumber As String = ""
                'Phase DN number
                Dim tempCXDN As String = ""
                Dim tempNOHUNTDN As String = ""
                Dim tempPort As String = ""
                Dim tempEQN As String = ""
                'Hardware address of port
                Dim tempCT As String = ""
                'Command Type
                Dim tempCat As String = ""
                Dim tempSeviceClass As String = ""
                'line  class code
                Dim tempRAX As String = ""
                Dim tempCOS As String = ""
                Dim tempCOSDAT As String = ""
                Dim tempDIV As String = ""
                Dim tempCXGRP As String = ""
                Dim tempABB As String = ""
                Dim tempCLACOS As String = ""
                Dim tempCXSCOS_CXLCOS As String = ""
                Dim tempCPUGRP As String = ""
                Dim tempPREC As String = ""
                Dim tempBLKCT As String = ""

                If Not dt Is Nothing Then

                    For Each drTemp As DataRow In dt.Rows

                        tempCT = GetDataIfColumnExists(dt, drTemp, FullSwitchDump.DNCT_FileFields.CT.ToString, "")

                        'handle the dataline class code first
                        If tempCT = "CMD" Then
                            tempSeviceClass = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.LCC.ToString, "")
                            'Add the datalineclasscode
                            If tempSeviceClass <> "" Then
                                ' Uses the last row of the working table, whichever builder added
                                ' it, so at least one row must already exist.
                                dtCairs.Rows(dtCairs.Rows.Count - 1)(TempOutputFields.DNCT_LCC_DataLineClassCode.ToString) = tempSeviceClass

                            End If
                        ElseIf tempCT = "VI" Then
                            'get the class of service here and continue processing

                            tempSeviceClass = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.LCC.ToString, "")

                            'lets only save the first dn in this string dn = 202 - 401,235-1,235-2,345-3
                            Dim positionComma As Integer
                            ' DN can hold several comma-joined entries from repeated DN lines;
                            ' only the text before the first comma is kept.
                            Dim fullDN As String = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.DN.ToString, "")
                            positionComma = InStr(fullDN, ",")
                            If positionComma = 0 Then
                                tempDNNumber = fullDN
                            Else
                                tempDNNumber = Left(fullDN, positionComma - 1)
                            End If

                            'save the CXDN field here
                            tempCXDN = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.CXDN.ToString, "")

                            'Set the no hunt dn
                            tempNOHUNTDN = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.NOHUNTDN.ToString, "")

                            tempEQN = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.EQN.ToString, "")

                            tempCat = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.CAT.ToString, "")

                            tempRAX = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.RAX.ToString, "")

                            tempCOS = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.COS.ToString, "")

                            If dt.Columns.Contains(DNCT_FileFields.COSDAT.ToString) Then
                                tempCOSDAT = drTemp(DNCT_FileFields.COSDAT.ToString).ToString
                                ' A literal substitution on the COSDAT text, after which every
                                ' "CSLST-..." item is reduced to "CSLST".
                                tempCOSDAT = Replace(tempCOSDAT, "SHSPD30-314", "SHSPD30-")
                                tempCOSDAT = CreateNewCairsTableFromSwitchData_SetDevice_DNCT_CleanFeatures(tempCOSDAT, "CSLST-", "CSLST")
                            End If

                            tempDIV = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.DIV.ToString, "")

                            tempCXGRP = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.CXGRP.ToString, "")

                            ' ABB is reduced to at most four fixed names, in a fixed order, by
                            ' substring tests on the whole text. Example: "SPD8-12,UPSPD30-4"
                            ' becomes "SPD8,SPD30,UPSPD30", since "UPSPD30-" also contains
                            ' "SPD30-".
                            If dt.Columns.Contains(DNCT_FileFields.ABB.ToString) Then
                                tempABB = drTemp(DNCT_FileFields.ABB.ToString).ToString

                                If tempABB <> "" Then
                                    Dim hasSpd8black As Boolean = False
                                    Dim hasUpSpd8Black As Boolean = False
                                    Dim hasOB4Black As Boolean = False
                                    Dim hasOBUpBlack As Boolean = False

                                    If InStr(tempABB, "SPD8-") > 0 Or InStr(tempABB, "SPD8,") > 0 Then
                                        hasSpd8black = True
                                    End If

                                    If InStr(tempABB, "UPSPD8") > 0 Then
                                        hasUpSpd8Black = True
                                    End If

                                    If InStr(tempABB, "SPD30-") > 0 Or InStr(tempABB, "SPD30,") > 0 Then
                                        hasOB4Black = True
                                    End If

                                    If InStr(tempABB, "UPSPD30") > 0 Then
                                        hasOBUpBlack = True
                                    End If

                                    If hasSpd8black Then
                                        tempABB = "SPD8"
                                    Else
                                        tempABB = ""
                                    End If

                                    If hasUpSpd8Black Then
                                        If tempABB = "" Then
                                            tempABB = "UPSPD8"
                                        Else
                                            tempABB &= ",UPSPD8"
                                        End If
                                    End If

                                    If hasOB4Black Then
                                        If tempABB = "" Then
                                            tempABB = "SPD30"
                                        Else
                                            tempABB &= ",SPD30"
                                        End If
                                    End If

                                    If hasOBUpBlack Then
                                        If tempABB = "" Then
                                            tempABB = "UPSPD30"
                                        Else
                                            tempABB &= ",UPSPD30"
                                        End If
                                    End If
                                End If
                            End If

                            tempCLACOS = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.CLACOS.ToString, "")

                            ' CXSCOS is used when present; otherwise CXLCOS fills the same working
                            ' column.
                            tempCXSCOS_CXLCOS = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.CXSCOS.ToString, "")

                            Dim tempCXLCOS As String = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.CXLCOS.ToString, "")

                            tempCPUGRP = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.CPUGRP.ToString, "")

                            tempPREC = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.PREC.ToString, "")

                            tempBLKCT = GetDataIfColumnExists(dt, drTemp, DNCT_FileFields.BLKCT.ToString, "")

                            ' Splits EQN on commas into ports, so "A,B" gives a row for A and then
                            ' one for B; an empty EQN still gives one row with a blank port.
                            positionComma = -1
                            While positionComma <> 0

                                positionComma = InStr(tempEQN, ",")

                                If positionComma = 0 Then
                                    tempPort = tempEQN
                                Else
                                    tempPort = Left(tempEQN, positionComma - 1)
                                    tempEQN = Mid(tempEQN, positionComma + 1)
                                End If

                                dr = dtCairs.NewRow

                                ' Any non-empty NOHUNTDN selects CXDN as the number; otherwise the
                                ' first DN is used, falling back to CXDN when DN is blank.
                                If tempNOHUNTDN > "" Then
                                    dr(TempOutputFields.DNCT_DN_CXDN_Number.ToString) = tempCXDN
                                Else
                                    If tempDNNumber = "" Then
                                        dr(TempOutputFields.DNCT_DN_CXDN_Number.ToString) = tempCXDN
                                    Else
                                        dr(TempOutputFields.DNCT_DN_CXDN_Number.ToString) = tempDNNumber
                                    End If

                                End If

                                dr(TempOutputFields.DNCT_TSPDNCT_EQN_Port.ToString) = tempPort
                                dr(TempOutputFields.DNCT_CAT_SetType.ToString) = tempCat
                                dr(TempOutputFields.DNCT_LCC_LineClassCode.ToString) = tempSeviceClass
                                dr(TempOutputFields.DNCT_RAX.ToString) = tempRAX

                                dr(TempOutputFields.DNCT_COS_Features.ToString) = tempCOS
                                dr(TempOutputFields.DNCT_COSDAT_Features.ToString) = tempCOSDAT
                                dr(TempOutputFields.DNCT_DIV_Features.ToString) = tempDIV
                                dr(TempOutputFields.DNCT_CXGRP.ToString) = tempCXGRP
                                dr(TempOutputFields.DNCT_ABB_Features.ToString) = tempABB
                                dr(TempOutputFields.DNCT_CLACOS_Features.ToString) = tempCLACOS

                                If tempCXSCOS_CXLCOS = "" Then
                                    dr(TempOutputFields.DNCT_CXSCOS_CXLCOS_Features.ToString) = tempCXLCOS
                                Else
                                    dr(TempOutputFields.DNCT_CXSCOS_CXLCOS_Features.ToString) = tempCXSCOS_CXLCOS
                                End If

                                dr(TempOutputFields.DNCT_CPUGRP_CallPickUpGroup.ToString) = tempCPUGRP
                                dr(TempOutputFields.DNCT_PREC_Features.ToString) = tempPREC
                                dr(TempOutputFields.DNCT_BLKCT_Features.ToString) = tempBLKCT

                                dtCairs.Rows.Add(dr)
                            End While
                        End If
                    Next

                End If

            End Sub

            ''' <summary>
            ''' Replaces each item that starts with dataToFind, up to the next comma, with
            ''' changeToData. The skip of 6 characters equals the length of "CSLST-", the only text
            ''' passed here. Example: "AB,CSLST-12,CD" gives "AB,CSLST,CD", and a lone "CSLST-12"
            ''' gives "CSLST".
            ''' </summary>
            Private Function CreateNewCairsTableFromSwitchData_SetDevice_DNCT_CleanFeatures(featureDataToClean As String, dataToFind As String, changeToData As String) As String

                Dim sublen As Integer
                Dim nextlen As Integer

                Dim pos As Integer
                Dim nextPos As Integer = 1
                Dim cleanString As String

                pos = InStr(featureDataToClean, dataToFind)

                If pos > 0 Then

                    While nextPos <> 0

                        cleanString = Mid(featureDataToClean, pos + 6)
                        sublen = InStr(cleanString, ",")

                        If sublen = 0 And pos = 1 Then
                            featureDataToClean = changeToData
                        ElseIf sublen = 0 Then
                            featureDataToClean = Left(featureDataToClean, pos - 1) & changeToData
                        Else
                            nextlen = sublen - 1 + 6
                            featureDataToClean = Left(featureDataToClean, pos - 1) & changeToData & Mid(featureDataToClean, pos + nextlen)
                        End If

                        nextPos = InStr(featureDataToClean, dataToFind)

                        If nextPos > 1 Then
                            pos = nextPos
                        End If

                    End While

                End If

                Return featureDataToClean

            End Function

            ''' <summary>
            ''' Adds or fills button rows from TSPDNCT, using only rows whose TSPID ends in "1" with
            ''' CT "VI". A row's number is DN (else HGLDN, first comma item), and its button list is
            ''' DNCA (else DNKEY), with items such as "3-1" or "5-SP". Each item either fills the
            ''' empty button of a working row with the same port and number, or adds a row copying
            ''' features from a row on that port. A TSPID that never produced button 1 or 2, or its
            ''' own number, gets an extra button-1 row.
            ''' </summary>
            Private Sub CreateNewCairsTableFromSwitchData_SetDevice_TSPDNCT(dt As DataTable, ByRef dtCairs As DataTable)

                Dim tempCT As String = ""
                Dim tempTspID As String = ""


                Dim tempEQN As String = String.Empty
                'Hardware address of port

                Dim tempDNNumber As String = String.Empty
                'Phase DN number
                Dim tempDNCA As String = ""
                'Call appearance
                Dim tempDNKEY As String = ""
                'button number
                Dim tempHuntGroup As String = ""
                'hunt group.  Will only be populated if no dn exists
                Dim tempDNCXDN As String = String.Empty
                Dim tempCallAppear As String = ""
                Dim tempHuntLine As String = ""
                Dim tempRingType As String = ""
                'Ring type,  uses ALERTPAT
                Dim tcheckEQN As String = ""
                Dim checkDNCXDN As String = ""
                Dim tempClass As String = ""
                Dim tempLineClass As String = ""
                Dim tempDataLineClass As String = ""
                Dim tempRAX As String = ""
                'rax
                Dim tempCOS As String = ""
                'user permission level
                Dim tempCOSDAT As String = ""
                Dim tempDIV As String = ""
                Dim tempCXGRP As String = ""
                Dim tempABB As String = ""
                Dim tempCLACOS As String = ""
                Dim tempCXSCOS_CXLCOS As String = ""
                Dim tempCPUGRP As String = ""
                Dim tempPREC As String = ""
                Dim tempBLKCT As String = ""
                Dim tempButtonNumber As String = ""
                Dim tempCallAppearanceNumber As String = ""

                Dim lastTspID As String = ""
                Dim tdnDNKEY As String = ""
                Dim phoneFound As Boolean = False

                Dim drDN As DataRow 'DN row
                Dim dnEQN As String = "" 'Number taken from the TSPID

                If Not dt Is Nothing Then

                    For Each drTemp As DataRow In dt.Rows

                        tempCT = GetDataIfColumnExists(dt, drTemp, FullSwitchDump.TSPDNCT_FileFields.CT.ToString, "")
                        tempTspID = GetDataIfColumnExists(dt, drTemp, TSPDNCT_FileFields.TSPID.ToString, "")

                        If Right(tempTspID, 1) = "1" And tempCT = "VI" Then

                            'Lets see if you need to add a phone here
                            dnEQN = Mid(tempTspID, 4)
                            dnEQN = Left(dnEQN, 7)

                            ' A change of TSPID closes the previous one: if none of its rows was
                            ' recognised as the phone, a button-1 row is added with the port and
                            ' feature values left over from the previous iteration.
                            If lastTspID <> tempTspID And lastTspID <> "" Then

                                If Not phoneFound Then

                                    tdnDNKEY = Mid(lastTspID, 4)
                                    tdnDNKEY = Left(tdnDNKEY, 7)

                                    drDN = dtCairs.NewRow

                                    drDN(TempOutputFields.DNCT_DN_CXDN_Number.ToString) = tdnDNKEY
                                    drDN(TempOutputFields.DNCT_TSPDNCT_EQN_Port.ToString) = tempEQN
                                    drDN(TempOutputFields.DNCT_CAT_SetType.ToString) = tempClass
                                    drDN(TempOutputFields.DNCT_LCC_LineClassCode.ToString) = tempLineClass
                                    drDN(TempOutputFields.DNCT_LCC_DataLineClassCode.ToString) = tempDataLineClass
                                    drDN(TempOutputFields.DNCT_RAX.ToString) = tempRAX
                                    drDN(TempOutputFields.TSPDNCT_ALERTPAT.ToString) = tempRingType
                                    drDN(TempOutputFields.DNCT_COS_Features.ToString) = tempCOS
                                    drDN(TempOutputFields.DNCT_COSDAT_Features.ToString) = tempCOSDAT
                                    drDN(TempOutputFields.DNCT_DIV_Features.ToString) = tempDIV
                                    drDN(TempOutputFields.DNCT_CXGRP.ToString) = tempCXGRP
                                    drDN(TempOutputFields.DNCT_ABB_Features.ToString) = tempABB
                                    drDN(TempOutputFields.DNCT_CLACOS_Features.ToString) = tempCLACOS
                                    drDN(TempOutputFields.DNCT_CXSCOS_CXLCOS_Features.ToString) = tempCXSCOS_CXLCOS
                                    drDN(TempOutputFields.DNCT_CPUGRP_CallPickUpGroup.ToString) = tempCPUGRP
                                    drDN(TempOutputFields.DNCT_PREC_Features.ToString) = tempPREC
                                    drDN(TempOutputFields.DNCT_BLKCT_Features.ToString) = tempBLKCT
                                    drDN(TempOutputFields.TSPDNCT_DNCA_DNKEY_ButtonNumber.ToString) = "1"
                                    drDN(TempOutputFields.TSPDNCT_DNCA_DNKEY_CallAppearanceNumber.ToString) = "1"

                                    dtCairs.Rows.Add(drDN)
                                End If

                                phoneFound = False
                            End If

                            lastTspID = tempTspID

                            tempEQN = GetDataIfColumnExists(dt, drTemp, TSPDNCT_FileFields.EQN.ToString, "")
                            tempDNNumber = GetDataIfColumnExists(dt, drTemp, TSPDNCT_FileFields.DN.ToString, "")
                            tempDNCA = GetDataIfColumnExists(dt, drTemp, TSPDNCT_FileFields.DNCA.ToString, "")
                            tempDNKEY = GetDataIfColumnExists(dt, drTemp, TSPDNCT_FileFields.DNKEY.ToString, "")
                            tempHuntGroup = GetDataIfColumnExists(dt, drTemp, TSPDNCT_FileFields.HGLDN.ToString, "")
                            tempHuntLine = GetDataIfColumnExists(dt, drTemp, TSPDNCT_FileFields.LNO.ToString, "0")
                            tempRingType = GetDataIfColumnExists(dt, drTemp, TSPDNCT_FileFields.ALERTPAT.ToString, "")

                            ' A row without a DN is filed under its HGLDN, and in both cases only
                            ' the first comma item is kept.
                            If tempDNNumber = "" Then
                                tempDNCXDN = tempHuntGroup
                            Else
                                tempDNCXDN = tempDNNumber
                            End If

                            If tempDNCA = "" Then
                                tempCallAppear = tempDNKEY
                            Else
                                tempCallAppear = tempDNCA
                            End If

                            Dim tempPos As Integer = InStr(tempDNCXDN, ",")

                            If tempPos > 0 Then
                                tempDNCXDN = Left(tempDNCXDN, tempPos - 1)
                            End If

                            tempPos = -1

                            'Lets loop this code
                            While tempPos <> 0

                                ' Per-item flags: goodButton when an existing row took the button,
                                ' updatedDN when a row with the same port and number was found,
                                ' matchedEQN when any row shares the port.
                                Dim goodButton As Boolean = False
                                Dim updatedDN As Boolean = False
                                Dim matchedEQN As Boolean = False

                                ' Each pass takes the item before the next comma. For "3-1,5-SP":
                                ' the first pass finds the comma at 4 and the hyphen at 2, giving
                                ' button "3", call appearance "1" and remainder "5-SP". The second
                                ' pass finds no comma, gives button "5" with "SP" replaced by the
                                ' button, and empties the list, which ends the loop.
                                tempPos = InStr(tempCallAppear, ",")

                                Dim tempPort As Integer

                                If tempPos = 0 Then
                                    'Lets get the values here
                                    If tempCallAppear <> "" Then
                                        tempPort = InStr(tempCallAppear, "-") - 1
                                        tempButtonNumber = Left(tempCallAppear, tempPort)
                                        tempCallAppearanceNumber = Mid(tempCallAppear, tempPort + 2)

                                        If tempCallAppearanceNumber = "SP" Then
                                            tempCallAppearanceNumber = tempButtonNumber
                                        End If
                                    Else
                                        tempButtonNumber = ""
                                        tempCallAppearanceNumber = ""
                                    End If

                                    tempCallAppear = ""

                                Else
                                    tempPort = InStr(tempCallAppear, "-") - 1
                                    tempButtonNumber = Left(tempCallAppear, tempPort)
                                    tempCallAppearanceNumber = Mid(tempCallAppear, tempPort + 2, tempPos - (tempPort + 2))
                                    If tempCallAppearanceNumber = "SP" Then
                                        tempCallAppearanceNumber = tempButtonNumber
                                    End If
                                    tempCallAppear = Mid(tempCallAppear, tempPos + 1)

                                End If

                                ' An item already present with the same port, button and number
                                ' ends the whole loop, so the row's later items are not processed.
                                ' Quotes are doubled to fit the Select filter syntax.
                                If tempButtonNumber <> "" Then
                                    Dim tempSearch As String
                                    tempSearch = FullSwitchDump.TempOutputFields.DNCT_TSPDNCT_EQN_Port.ToString & " = '" & Replace(tempEQN, "'", "''") & "' AND " & FullSwitchDump.TempOutputFields.TSPDNCT_DNCA_DNKEY_ButtonNumber.ToString & " = '" & Replace(tempButtonNumber, "'", "''") & "' AND " & FullSwitchDump.TempOutputFields.DNCT_DN_CXDN_Number.ToString & " = '" & Replace(tempDNCXDN, "'", "''") & "'"

                                    Dim tempFoundRows As DataRow()
                                    tempFoundRows = dtCairs.Select(tempSearch)
                                    If tempFoundRows.Length > 0 Then
                                        Exit While
                                    End If

                                End If

                                ' Scans the working rows: every row on the same port overwrites
                                ' the carried feature values, so the last such row before a number
                                ' match wins. The first row with the same port and number is
                                ' either filled or used as a source, and the scan ends there.
                                For Each d As DataRow In dtCairs.Rows

                                    checkDNCXDN = CStr(d(FullSwitchDump.TempOutputFields.DNCT_DN_CXDN_Number.ToString))
                                    tcheckEQN = CStr(d(FullSwitchDump.TempOutputFields.DNCT_TSPDNCT_EQN_Port.ToString))


                                    'Lets loop thru this record to see if we should add a function key to this port #
                                    If tcheckEQN = tempEQN Then
                                        matchedEQN = True
                                        tempClass = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_CAT_SetType.ToString, "")
                                        tempLineClass = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_LCC_LineClassCode.ToString, "")
                                        tempDataLineClass = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_LCC_DataLineClassCode.ToString, "")
                                        tempRAX = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_RAX.ToString, "")
                                        tempCOS = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_COS_Features.ToString, "")
                                        tempCOSDAT = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_COSDAT_Features.ToString, "")
                                        tempDIV = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_DIV_Features.ToString, "")
                                        tempCXGRP = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_CXGRP.ToString, "")
                                        tempABB = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_ABB_Features.ToString, "")
                                        tempCLACOS = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_CLACOS_Features.ToString, "")
                                        tempCXSCOS_CXLCOS = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_CXSCOS_CXLCOS_Features.ToString, "")
                                        tempCPUGRP = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_CPUGRP_CallPickUpGroup.ToString, "")
                                        tempPREC = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_PREC_Features.ToString, "")
                                        tempBLKCT = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_BLKCT_Features.ToString, "")

                                    End If


                                    'Lets see if we should updated the DN key number for a DN that exists already
                                    If checkDNCXDN = tempDNCXDN AndAlso tcheckEQN = tempEQN Then
                                        updatedDN = True

                                        ' Both branches do the same thing: an empty button slot is
                                        ' filled; otherwise the row only supplies feature values
                                        ' for the row added below.
                                        If tempCallAppear = "" Then
                                            If d(FullSwitchDump.TempOutputFields.TSPDNCT_DNCA_DNKEY_ButtonNumber.ToString) Is DBNull.Value Then
                                                d(FullSwitchDump.TempOutputFields.TSPDNCT_DNCA_DNKEY_ButtonNumber.ToString) = tempButtonNumber
                                                d(FullSwitchDump.TempOutputFields.TSPDNCT_DNCA_DNKEY_CallAppearanceNumber.ToString) = tempCallAppearanceNumber
                                                d(FullSwitchDump.TempOutputFields.TSPDNCT_ALERTPAT.ToString) = tempRingType
                                                goodButton = True
                                            Else
                                                tempClass = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_CAT_SetType.ToString, "")
                                                tempLineClass = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_LCC_LineClassCode.ToString, "")
                                                tempDataLineClass = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_LCC_DataLineClassCode.ToString, "")
                                                tempRAX = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_RAX.ToString, "")
                                                tempCOS = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_COS_Features.ToString, "")
                                                tempCOSDAT = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_COSDAT_Features.ToString, "")
                                                tempDIV = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_DIV_Features.ToString, "")
                                                tempCXGRP = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_CXGRP.ToString, "")
                                                tempABB = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_ABB_Features.ToString, "")
                                                tempCLACOS = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_CLACOS_Features.ToString, "")
                                                tempCXSCOS_CXLCOS = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_CXSCOS_CXLCOS_Features.ToString, "")
                                                tempCPUGRP = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_CPUGRP_CallPickUpGroup.ToString, "")
                                                tempPREC = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_PREC_Features.ToString, "")
                                                tempBLKCT = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_BLKCT_Features.ToString, "")
                                            End If
                                        Else
                                            'O.K. update first empty line
                                            If d(FullSwitchDump.TempOutputFields.TSPDNCT_DNCA_DNKEY_ButtonNumber.ToString) Is DBNull.Value Then
                                                d(FullSwitchDump.TempOutputFields.TSPDNCT_DNCA_DNKEY_ButtonNumber.ToString) = tempButtonNumber
                                                d(FullSwitchDump.TempOutputFields.TSPDNCT_DNCA_DNKEY_CallAppearanceNumber.ToString) = tempCallAppearanceNumber
                                                d(FullSwitchDump.TempOutputFields.TSPDNCT_ALERTPAT.ToString) = tempRingType
                                                goodButton = True
                                            Else
                                                'just update the rest of the fields that we are overriding
                                                tempClass = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_CAT_SetType.ToString, "")
                                                tempLineClass = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_LCC_LineClassCode.ToString, "")
                                                tempDataLineClass = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_LCC_DataLineClassCode.ToString, "")
                                                tempRAX = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_RAX.ToString, "")
                                                tempCOS = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_COS_Features.ToString, "")
                                                tempCOSDAT = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_COSDAT_Features.ToString, "")
                                                tempDIV = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_DIV_Features.ToString, "")
                                                tempCXGRP = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_CXGRP.ToString, "")
                                                tempABB = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_ABB_Features.ToString, "")
                                                tempCLACOS = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_CLACOS_Features.ToString, "")
                                                tempCXSCOS_CXLCOS = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_CXSCOS_CXLCOS_Features.ToString, "")
                                                tempCPUGRP = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_CPUGRP_CallPickUpGroup.ToString, "")
                                                tempPREC = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_PREC_Features.ToString, "")
                                                tempBLKCT = GetDataIfColumnExists(dtCairs, d, FullSwitchDump.TempOutputFields.DNCT_BLKCT_Features.ToString, "")

                                            End If
                                        End If
                                        Exit For
                                    End If
                                Next

                                If tempPos = -1 Then
                                    tempPos = 0
                                End If

                                ' If port and number matched but that row's button was taken, a
                                ' new row for this button is added under that number. If only the
                                ' port matched, the new row gets this item's number. With no port
                                ' match at all, nothing is added.
                                If updatedDN Then
                                    If Not goodButton Then
                                        drDN = dtCairs.NewRow

                                        drDN(TempOutputFields.DNCT_DN_CXDN_Number.ToString) = checkDNCXDN
                                        drDN(TempOutputFields.DNCT_TSPDNCT_EQN_Port.ToString) = tempEQN
                                        drDN(TempOutputFields.DNCT_CAT_SetType.ToString) = tempClass
                                        drDN(TempOutputFields.DNCT_LCC_LineClassCode.ToString) = tempLineClass
                                        drDN(TempOutputFields.DNCT_LCC_DataLineClassCode.ToString) = tempDataLineClass
                                        drDN(TempOutputFields.DNCT_RAX.ToString) = tempRAX
                                        drDN(TempOutputFields.TSPDNCT_ALERTPAT.ToString) = tempRingType
                                        drDN(TempOutputFields.DNCT_COS_Features.ToString) = tempCOS
                                        drDN(TempOutputFields.DNCT_COSDAT_Features.ToString) = tempCOSDAT
                                        drDN(TempOutputFields.DNCT_DIV_Features.ToString) = tempDIV
                                        drDN(TempOutputFields.DNCT_CXGRP.ToString) = tempCXGRP
                                        drDN(TempOutputFields.DNCT_ABB_Features.ToString) = tempABB
                                        drDN(TempOutputFields.DNCT_CLACOS_Features.ToString) = tempCLACOS
                                        drDN(TempOutputFields.DNCT_CXSCOS_CXLCOS_Features.ToString) = tempCXSCOS_CXLCOS
                                        drDN(TempOutputFields.DNCT_CPUGRP_CallPickUpGroup.ToString) = tempCPUGRP
                                        drDN(TempOutputFields.DNCT_PREC_Features.ToString) = tempPREC
                                        drDN(TempOutputFields.DNCT_BLKCT_Features.ToString) = tempBLKCT
                                        drDN(TempOutputFields.TSPDNCT_DNCA_DNKEY_ButtonNumber.ToString) = tempButtonNumber
                                        drDN(TempOutputFields.TSPDNCT_DNCA_DNKEY_CallAppearanceNumber.ToString) = tempCallAppearanceNumber

                                        dtCairs.Rows.Add(drDN)

                                    End If
                                Else
                                    If matchedEQN Then
                                        drDN = dtCairs.NewRow

                                        drDN(TempOutputFields.DNCT_DN_CXDN_Number.ToString) = tempDNCXDN
                                        drDN(TempOutputFields.DNCT_TSPDNCT_EQN_Port.ToString) = tempEQN
                                        drDN(TempOutputFields.DNCT_CAT_SetType.ToString) = tempClass
                                        drDN(TempOutputFields.DNCT_LCC_LineClassCode.ToString) = tempLineClass
                                        drDN(TempOutputFields.DNCT_LCC_DataLineClassCode.ToString) = tempDataLineClass
                                        drDN(TempOutputFields.DNCT_RAX.ToString) = tempRAX
                                        drDN(TempOutputFields.TSPDNCT_ALERTPAT.ToString) = tempRingType
                                        drDN(TempOutputFields.DNCT_COS_Features.ToString) = tempCOS
                                        drDN(TempOutputFields.DNCT_COSDAT_Features.ToString) = tempCOSDAT
                                        drDN(TempOutputFields.DNCT_DIV_Features.ToString) = tempDIV
                                        drDN(TempOutputFields.DNCT_CXGRP.ToString) = tempCXGRP
                                        drDN(TempOutputFields.DNCT_ABB_Features.ToString) = tempABB
                                        drDN(TempOutputFields.DNCT_CLACOS_Features.ToString) = tempCLACOS
                                        drDN(TempOutputFields.DNCT_CXSCOS_CXLCOS_Features.ToString) = tempCXSCOS_CXLCOS
                                        drDN(TempOutputFields.DNCT_CPUGRP_CallPickUpGroup.ToString) = tempCPUGRP
                                        drDN(TempOutputFields.DNCT_PREC_Features.ToString) = tempPREC
                                        drDN(TempOutputFields.DNCT_BLKCT_Features.ToString) = tempBLKCT
                                        drDN(TempOutputFields.TSPDNCT_DNCA_DNKEY_ButtonNumber.ToString) = tempButtonNumber
                                        drDN(TempOutputFields.TSPDNCT_DNCA_DNKEY_CallAppearanceNumber.ToString) = tempCallAppearanceNumber
                                        dtCairs.Rows.Add(drDN)
                                    End If

                                End If
                                ' phoneFound decides whether the extra button-1 row is needed for
                                ' this TSPID. It is set when the number equals the TSPID digits or
                                ' the button is 1 or 2, reset by an item with no button, and left
                                ' as it is for other buttons. CByte needs a numeric button of at
                                ' most 255.
                                If tempDNCXDN = dnEQN Then
                                    phoneFound = True
                                ElseIf tempButtonNumber = "" Then
                                    phoneFound = False
                                ElseIf CByte(tempButtonNumber) = 1 Or CByte(tempButtonNumber) = 2 Then
                                    phoneFound = True
                                End If
                            End While
                        End If
                    Next

                    ' The last TSPID is not followed by a change, so its main row is checked here.
                    If lastTspID <> "" And Not phoneFound Then

                        tdnDNKEY = Mid(lastTspID, 4)
                        tdnDNKEY = Left(tdnDNKEY, 7)

                        drDN = dtCairs.NewRow

                        drDN(TempOutputFields.DNCT_DN_CXDN_Number.ToString) = tdnDNKEY
                        drDN(TempOutputFields.DNCT_TSPDNCT_EQN_Port.ToString) = tempEQN
                        drDN(TempOutputFields.DNCT_CAT_SetType.ToString) = tempClass
                        drDN(TempOutputFields.DNCT_LCC_LineClassCode.ToString) = tempLineClass
                        drDN(TempOutputFields.DNCT_LCC_DataLineClassCode.ToString) = tempDataLineClass
                        drDN(TempOutputFields.DNCT_RAX.ToString) = tempRAX
                        drDN(TempOutputFields.TSPDNCT_ALERTPAT.ToString) = tempRingType
                        drDN(TempOutputFields.DNCT_COS_Features.ToString) = tempCOS
                        drDN(TempOutputFields.DNCT_COSDAT_Features.ToString) = tempCOSDAT
                        drDN(TempOutputFields.DNCT_DIV_Features.ToString) = tempDIV
                        drDN(TempOutputFields.DNCT_CXGRP.ToString) = tempCXGRP
                        drDN(TempOutputFields.DNCT_ABB_Features.ToString) = tempABB
                        drDN(TempOutputFields.DNCT_CLACOS_Features.ToString) = tempCLACOS
                        drDN(TempOutputFields.DNCT_CXSCOS_CXLCOS_Features.ToString) = tempCXSCOS_CXLCOS
                        drDN(TempOutputFields.DNCT_CPUGRP_CallPickUpGroup.ToString) = tempCPUGRP
                        drDN(TempOutputFields.DNCT_PREC_Features.ToString) = tempPREC
                        drDN(TempOutputFields.DNCT_BLKCT_Features.ToString) = tempBLKCT
                        drDN(TempOutputFields.TSPDNCT_DNCA_DNKEY_ButtonNumber.ToString) = "1"
                        drDN(TempOutputFields.TSPDNCT_DNCA_DNKEY_CallAppearanceNumber.ToString) = "1"

                        dtCairs.Rows.Add(drDN)
                    End If

                End If

            End Sub

            ''' <summary>
            ''' Copies AUTH from TSPDNCT rows onto the button-1 working row with the same port and
            ''' number, after prefixing each comma item with "TSPDNCT ", so "X,Y" becomes "TSPDNCT
            ''' X,TSPDNCT Y". Only the first matching row receives it.
            ''' </summary>
            Private Sub CreateNewCairsTableFromSwitchData_SetDevice_TSPDNCT_AddAUTH(dt As DataTable, ByRef dtCairs As DataTable)

                If Not dt Is Nothing Then
                    Dim drTemp As DataRow
                    Dim tempEQN As String
                    Dim tempDN As String
                    Dim tempAUTH As String

                    If dt.Rows.Count > 0 Then
                        ' Reading the first row's AUTH works as a column test: the indexer throws
                        ' ArgumentException when the section had no AUTH key, and then there is
                        ' nothing to copy.
                        Try
                            tempAUTH = dt.Rows(0).Item(TSPDNCT_FileFields.AUTH.ToString).ToString
                        Catch ex As ArgumentException
                            Exit Sub
                        End Try

                        ' The filter keeps rows whose AUTH is non-empty; DBNull values fail the
                        ' comparison and are left out as well.
                        Dim searchString As String = TSPDNCT_FileFields.AUTH.ToString & " <>''"
                        Dim dv As DataView = New DataView(dt)
                        dv.RowFilter = searchString
                        dt = dv.ToTable

                        For Each drTemp In dt.Rows
                            tempEQN = GetDataIfColumnExists(dt, drTemp, TSPDNCT_FileFields.EQN.ToString, "")
                            tempDN = GetDataIfColumnExists(dt, drTemp, TSPDNCT_FileFields.DN.ToString, "")
                            tempAUTH = GetDataIfColumnExists(dt, drTemp, TSPDNCT_FileFields.AUTH.ToString, "")
                            tempAUTH = "TSPDNCT " & Replace(tempAUTH, ",", ",TSPDNCT ")

                            ' ButtonNumber is compared with the string '1', which matches rows
                            ' where the TSPDNCT step or cleanup stored 1.
                            searchString = FullSwitchDump.TempOutputFields.DNCT_TSPDNCT_EQN_Port.ToString & "='" & Replace(tempEQN, "'", "''") & "' and " & FullSwitchDump.TempOutputFields.DNCT_DN_CXDN_Number.ToString & "='" & Replace(tempDN, "'", "''") & "' and " & FullSwitchDump.TempOutputFields.TSPDNCT_DNCA_DNKEY_ButtonNumber.ToString & "= '1'"
                            Dim drFoundRows As DataRow() = dtCairs.Select(searchString)

                            If drFoundRows.Length > 0 Then
                                drFoundRows(0)(FullSwitchDump.TempOutputFields.TSPDNCT_AUTH_Features.ToString) = tempAUTH
                            End If
                        Next
                    End If

                End If

            End Sub

            ''' <summary>
            ''' For each TSP row with USID "1", copies its FKMP, adjusted TSPCOS, prefixed TRANCOND
            ''' and ICOMCA onto every working row with the same trimmed port, overwriting values
            ''' from earlier TSP rows. Rows with other USIDs are ignored.
            ''' </summary>
            Private Sub CreateNewCairsTableFromSwitchData_SetDevice_TSP(dt As DataTable, ByRef dtCairs As DataTable)

                Dim tempUSID As String
                Dim tempEQN As String
                Dim tempFKMP As String
                Dim tempTSPCOS As String
                Dim tempTrancond As String
                Dim tempICOMCA As String
                Dim tempCheckEQN As String

                If Not dt Is Nothing Then
                    For Each drTemp As DataRow In dt.Rows

                        tempUSID = GetDataIfColumnExists(dt, drTemp, TSP_FileFields.USID.ToString, "")

                        tempEQN = GetDataIfColumnExists(dt, drTemp, TSP_FileFields.EQN.ToString, "")

                        tempFKMP = GetDataIfColumnExists(dt, drTemp, TSP_FileFields.FKMP.ToString, "")

                        tempTSPCOS = GetDataIfColumnExists(dt, drTemp, TSP_FileFields.TSPCOS.ToString, "")

                        ' Plain substring replacements: EKTS, CONFS6 and CONFS3 gain a "TSP "
                        ' prefix and ICOM items are removed, so "EKTS,ICOM,CONFS3" becomes "TSP
                        ' EKTS,TSP CONFS3". They also act inside longer items that contain the
                        ' same letters.
                        tempTSPCOS = Replace(tempTSPCOS, m_EKTS, "TSP EKTS")
                        tempTSPCOS = Replace(tempTSPCOS, "CONFS6", "TSP CONFS6")
                        tempTSPCOS = Replace(tempTSPCOS, "CONFS3", "TSP CONFS3")

                        'need to remove ICOM only for the autoload
                        tempTSPCOS = Replace(tempTSPCOS, "ICOM,", "")
                        tempTSPCOS = Replace(tempTSPCOS, ",ICOM", "")
                        tempTSPCOS = Replace(tempTSPCOS, "ICOM", "")

                        tempTrancond = GetDataIfColumnExists(dt, drTemp, TSP_FileFields.TRANCOND.ToString, "")
                        ' A non-empty TRANCOND becomes "TRANCOND-value"; in sync mode the hyphen
                        ' later turns into a space.
                        If tempTrancond <> "" Then
                            tempTrancond = "TRANCOND-" & tempTrancond
                        End If

                        tempICOMCA = GetDataIfColumnExists(dt, drTemp, TSP_FileFields.ICOMCA.ToString, "")

                        If tempUSID = "1" Then

                            For Each drCairs As DataRow In dtCairs.Rows

                                tempCheckEQN = GetDataIfColumnExists(dtCairs, drCairs, TempOutputFields.DNCT_TSPDNCT_EQN_Port.ToString, "")
                                'We have a match let map this data to this port line
                                If Trim(tempCheckEQN) = Trim(tempEQN) Then
                                    drCairs(TempOutputFields.TSP_FKMName_FeatureKeyMap.ToString) = tempFKMP
                                    drCairs(TempOutputFields.TSP_TSPCOS_Features.ToString) = tempTSPCOS
                                    drCairs(TempOutputFields.TSP_TRANCOND_Features.ToString) = tempTrancond
                                    drCairs(TempOutputFields.TSP_ICOMCA_IntercomGroup.ToString) = tempICOMCA
                                End If

                            Next

                        End If


                    Next
                End If

            End Sub

            ''' <summary>
            ''' For every set type except MS, rows with a button above 1 have their class codes, key
            ''' map, RAX, options, CXGRP and intercom group blanked. CInt works on the button
            ''' because the final table always holds an integer there.
            ''' </summary>
            Private Sub CleanInfoOffButtons(dtFinalCairs As DataTable)
                Dim tempType As String
                Dim tempButtonNumber As Integer
                Dim tempRow As DataRow

                For Each tempRow In dtFinalCairs.Rows
                    tempType = tempRow.Item(FinalOutputFields.SetType.ToString).ToString

                    If tempType <> m_MS Then
                        tempButtonNumber = CInt(tempRow(FinalOutputFields.ButtonNumber.ToString).ToString)

                        If tempButtonNumber > 1 Then
                            tempRow(FinalOutputFields.LineClassCode.ToString) = ""
                            tempRow(FinalOutputFields.DataLineClassCode.ToString) = ""
                            tempRow(FinalOutputFields.FeatureKeyMap.ToString) = ""
                            tempRow(FinalOutputFields.RAX.ToString) = ""
                            tempRow(FinalOutputFields.OPTIONS.ToString) = ""
                            tempRow(FinalOutputFields.CXGRP.ToString) = ""
                            tempRow(FinalOutputFields.IntercomGroup.ToString) = ""

                        End If

                    End If

                Next

            End Sub

            ''' <summary>
            ''' Repeats passes over the working table until a pass deletes nothing. Rows labelled
            ''' REMOTEDN, ALTERNATEPILOTDN or MS, and rows that already have a button, are left
            ''' alone. For the rest the port text is looked up as DN in the PortsAll view for this
            ''' switch. No match deletes the row; port group 0 gives button 0 and call appearance 1
            ''' and clears the key map. Otherwise IBA rows with a DBNull button and ports used only
            ''' once get button 1, while a port shared by several rows loses this one.
            ''' </summary>
            Private Sub CleanUpTempCairsData(ByRef dtCairs As DataTable)

                Dim rowNotFound As Boolean = False
                Dim drLine As DataRow                   'Current line being processes
                Dim tempSetType As String
                Dim tempEQN As String
                Dim deleteradio As Boolean
                Dim foundPort As Boolean
                Dim notFoundPort As Boolean
                Dim tempDN As String
                Dim dtReturnData As DataTable
                Dim tempPortGroup As Byte
                Dim pSwitchSearch As New View.PortsBySwitch
                Dim pAllSearch As New View.PortsAll

                ' Removing a row breaks the For Each enumerator, so each deletion exits the loop
                ' and the While starts a new pass. Rows given a button in an earlier pass are
                ' skipped afterwards, so each pass queries only rows still without one.
                While rowNotFound = False

                    deleteradio = False

                    For Each drLine In dtCairs.Rows

                        ' Positional columns of the working table: 1 port, 2 set type, 6 button, 7
                        ' call appearance, 8 feature key map.
                        tempSetType = drLine(2).ToString

                        'Let's see if we should delete this port number
                        If tempSetType = m_REMOTEDN Then
                            'Check for remote DN
                            Continue For
                        ElseIf tempSetType = m_ALTPILOTDN Then
                            'check for alternate pilot dn
                            Continue For
                        ElseIf tempSetType = m_MS Then
                            'check for ms type
                            Continue For
                        End If

                        tempEQN = drLine(6).ToString

                        'Let's see if we should delete this port number
                        If tempEQN = "" Then

                            tempDN = drLine(1).ToString

                            Dim searchParms As New Search.Group(Search.SearchOperator.And)
                            searchParms.AddItemToSearch(New Search.Item(View.PortsAll.Fields.SwitchGUID.ToString, "=", m_switchGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
                            searchParms.AddItemToSearch(New Search.Item(View.PortsAll.Fields.DN.ToString, "=", tempDN, DbType.String, "", Search.SimpleSqlFunctionType.None))


                            ' Relies on the outer Shared delegate and switch GUID, which are set
                            ' by the first EWSD constructor or by StartParsing.
                            dtReturnData = m_DoSelectWithoutDisplay("PortsAll", searchParms, True, "")


                            If dtReturnData.Rows.Count = 0 Then
                                'we did not find this port
                                DeleteRow(dtCairs, drLine)
                                deleteradio = True
                                Exit For
                            Else
                                ' Reads the PortGroup of the first returned row; CByte needs a
                                ' value from 0 to 255.
                                tempPortGroup = CByte(dtReturnData.Rows(0)(pAllSearch.Fn(View.PortsAll.Fields.PortGroup)))

                                'Now lets see if it is an SIM card
                                If tempPortGroup = 0 Then
                                    drLine(6) = 0
                                    drLine(7) = 1
                                    drLine(8) = ""
                                Else
                                    If CStr(drLine(2)) = m_IBA AndAlso drLine(6) Is DBNull.Value Then
                                        drLine(6) = 1
                                        drLine(7) = 1
                                    Else
                                        foundPort = False
                                        ' Counts working rows on the same port; more than one
                                        ' means another row already covers this port, so this one
                                        ' is removed.
                                        foundPort = CleanUpTempCairsData_LookForEQNDuplicates(dtCairs, tempDN)

                                        If foundPort = True Then
                                            DeleteRow(dtCairs, drLine)
                                            deleteradio = True
                                            Exit For
                                        Else
                                            drLine(6) = 1
                                            drLine(7) = 1
                                        End If

                                    End If

                                End If


                            End If

                        End If
                    Next

                    If deleteradio Then
                        rowNotFound = False
                    Else
                        rowNotFound = True
                    End If

                End While

            End Sub

            ''' <summary>
            ''' True when more than one working row has exactly this port text; the row being
            ''' checked counts as one of them.
            ''' </summary>
            Private Function CleanUpTempCairsData_LookForEQNDuplicates(dtCairs As DataTable, recEQN As String) As Boolean

                Dim tempTable As New DataTable
                Dim tempDataView As New DataView(dtCairs)
                Dim searchString As String
                Dim count As Integer

                searchString = FullSwitchDump.TempOutputFields.DNCT_TSPDNCT_EQN_Port.ToString & "='" & Replace(recEQN, "'", "''") & "'"
                tempDataView.RowFilter = searchString
                tempTable = tempDataView.ToTable
                count = tempTable.Rows.Count
                If count > 1 Then
                    Return True
                Else
                    Return False
                End If


            End Function

#End Region

        End Class

#End Region

#Region "SPEED DIAL"

        ''' <summary>
        ''' Deprecated class definition. This was used with the wrong query and the old parser.
        ''' Do not use this.
        ''' </summary>
        <Obsolete("This class was used for the deprecate query/report. Do not use.")>
        Public Class SpeedDial

            ''' <summary>
            ''' Obsolete key/value parser with the same pair parsing as MLHG, but here a record ends
            ''' when the last key parsed is CAT. It shares the outer Shared m_HuntValue_ fields,
            ''' m_HuntColumnCount and m_memoryStream with MLHG. A row is filled when its record ends
            ''' and attached to the table when the next record ends.
            ''' </summary>
            Dim m_filePath As String
            Dim m_dtReportData As DataTable
            ''' <summary>
            ''' Same positions and alias as MLHG.Fields; the backfill order depends on these values.
            ''' </summary>
            Enum Fields

                NPA
                DN
                MPAD
                HGID
                OPMODE
                LNO
                EQN
                HGLDN
                CAT

                FieldsUbound = CAT
            End Enum

            ''' <summary>
            ''' Sets the outer Shared m_memoryStream, which BuildDataSet(False) reads.
            ''' </summary>
            Sub New(memoryStream As MemoryStream)

                m_memoryStream = memoryStream

            End Sub

            Sub New(filePath As String)

                m_filePath = filePath

            End Sub

            Function ParseFile() As DataSet

                Dim ds As New DataSet

                If m_filePath IsNot Nothing Then

                    ds = BuildDataSet(True)

                ElseIf m_memoryStream IsNot Nothing Then
                    ds = BuildDataSet(False)

                End If


                Return ds

            End Function

            ''' <summary>
            ''' Each line is parsed into the record before the test: when CAT was the last key
            ''' added, the previously filled row is attached, a new row is filled from the collected
            ''' pairs, and collection starts again with the count at 0.
            ''' </summary>
            Function BuildDataSet(filePath As Boolean) As DataSet

                'initialization
                Dim sr As StreamReader
                Dim drTempRow As DataRow = Nothing
                Dim nvcKeyValuePairs As New Specialized.NameValueCollection
                Dim dsReport As New DataSet

                m_HuntColumnCount = 0

                If m_dtReportData Is Nothing Then

                    BuildDataTable()

                End If

                If filePath Then
                    sr = New StreamReader(m_filePath)
                Else
                    sr = New StreamReader(m_memoryStream)
                End If


                Try

                    While Not sr.EndOfStream

                        Dim line As String = sr.ReadLine()

                        'Lets get the values first

                        BuildNVC(nvcKeyValuePairs, line)

                        If IsNewRecord(nvcKeyValuePairs) Then
                            'Check for end of record
                            If drTempRow IsNot Nothing Then

                                m_dtReportData.Rows.Add(drTempRow)

                            End If
                            'set variable to new record

                            drTempRow = CreateNewRow()

                            AddLineToDataTable(nvcKeyValuePairs, Trim(line), drTempRow)

                            'create new NVC
                            nvcKeyValuePairs = New Specialized.NameValueCollection

                            'reset son record counter
                            m_HuntColumnCount = 0

                        End If


                    End While

                    dsReport.Tables.Add(m_dtReportData)

                    Return dsReport

                Finally

                    If sr IsNot Nothing Then sr.Close()

                End Try

            End Function

            ''' <summary>
            ''' Unlike MLHG, existing keys are not removed first, so a key repeated within a record
            ''' keeps both values joined by a comma, as NameValueCollection.Add does.
            ''' </summary>
            Private Sub BuildNVC(nvc As Specialized.NameValueCollection, line As String)

                If Not String.IsNullOrEmpty(line) Then

                    Dim nvcMoreValues As NameValueCollection = GetAllValuesFromLine(line)

                    nvc.Add(nvcMoreValues)

                End If

            End Sub

            ''' <summary>
            ''' Each key must name a column; keys come only from Fields names and the MPAD label
            ''' that BuildDataTable uses.
            ''' </summary>
            Private Sub AddLineToDataTable(nvc As Specialized.NameValueCollection, line As String, row As DataRow)

                For i As Integer = 0 To (nvc.Count - 1)

                    row(nvc.Keys(i)) = nvc(i)
                Next

            End Sub

            ''' <summary>
            ''' True when the last key added to the record is CAT, which is what ends a record here.
            ''' </summary>
            Private Function IsNewRecord(nvc As NameValueCollection) As Boolean

                If nvc.Count > 0 Then
                    If Trim(nvc.Keys(nvc.Count - 1)) = [Enum].GetName(GetType(Fields), Fields.CAT) Then

                        Return True
                    End If
                End If

                Return False
            End Function

            ''' <summary>
            ''' Same pair parsing as MLHG.GetKeyValueFromString without the ISDN handling: the key
            ''' runs from the first letter to "=", the value is the first hyphenated four-part
            ''' number or word run after "= ", and the rest of the line is parsed recursively.
            ''' </summary>
            Private Sub GetKeyValueFromString(nvc As Specialized.NameValueCollection, line As String)

                Dim key As String
                Dim intKey As Integer = 0

                If Not line.Contains("=") Then
                    Exit Sub

                End If

                line = Replace(line, "- ", "-", 1)

                Dim positionOfFirstLetter As Integer = GetPositionOfFirstLetter(line)
                Dim intEqualPosition As Integer = InStr(line, "=")


                ' Both positions are 1-based; a line whose first letter comes after "=" gives a
                ' negative length, and Substring throws.
                Dim value As String = line.Substring((positionOfFirstLetter - 1), intEqualPosition - positionOfFirstLetter)
                value = Trim(value)

                Dim ReturningLine As String = ""
                Dim reg As String = "(?:\d+-\d+-\d+-\d+|\w*)"
                Dim m As Match

                m = Regex.Match(Trim(line.Substring((intEqualPosition + 1), Len(line) - (intEqualPosition + 1))), reg)


                If m.Groups.Count > 0 Then
                    ReturningLine = m.Groups(0).Value

                    ReturningLine = Trim(ReturningLine)

                End If

                Dim restOfLine As String = Right(line, Len(line) - (intEqualPosition + 1) - Len(ReturningLine))


                intKey = 0
                Do
                    key = [Enum].GetName(GetType(Fields), intKey)
                    If key = [Enum].GetName(GetType(Fields), Fields.MPAD) Then key = "MULTIPLE PRIVATE ACCESS DN'S"

                    If key = value Then

                        GetKeyValueFromString_UpdateColumnData(value, ReturningLine, intKey, nvc)

                        Exit Do
                    End If

                    intKey += 1

                Loop While intKey <= Fields.FieldsUbound

                If restOfLine.Contains("=") Then

                    GetKeyValueFromString(nvc, Trim(restOfLine))
                End If

            End Sub


            ''' <summary>
            ''' Same backfilling as in MLHG, except that LNO does not arm an end-of-record check
            ''' here.
            ''' </summary>
            Private Sub GetKeyValueFromString_UpdateColumnData(key As String, value As String, indxEnum As Integer, ByRef nvc As Specialized.NameValueCollection)

                Select Case indxEnum
                    Case Fields.NPA
                        m_HuntValue_NPA = value

                    Case Fields.DN
                        m_HuntValue_DN = value

                    Case Fields.MPAD
                        m_HuntValue_MPAD = value

                    Case Fields.HGID
                        m_HuntValue_HGID = value

                    Case Fields.OPMODE
                        m_HuntValue_OPMODE = value

                    Case Fields.LNO
                        m_HuntValue_LNO = value

                    Case Fields.EQN
                        m_HuntValue_EQN = value

                    Case Fields.HGLDN
                        m_HuntValue_HGLDN = value

                    Case Fields.CAT
                        m_HuntValue_CAT = value

                End Select

                If m_HuntColumnCount < indxEnum Then

                    Do While (m_HuntColumnCount - 1) <> indxEnum

                        ' CAT with fewer than three positions written stops backfilling without
                        ' adding CAT.
                        If m_HuntColumnCount < 3 And indxEnum = 8 Then
                            Exit Do
                        End If


                        Select Case m_HuntColumnCount
                            Case 0
                                key = [Enum].GetName(GetType(Fields), Fields.NPA)
                                value = m_HuntValue_NPA

                            Case 1
                                key = [Enum].GetName(GetType(Fields), Fields.DN)
                                value = m_HuntValue_DN

                            Case 2
                                key = "MULTIPLE PRIVATE ACCESS DN'S"
                                value = m_HuntValue_MPAD

                            Case 3
                                key = [Enum].GetName(GetType(Fields), Fields.HGID)
                                value = m_HuntValue_HGID

                            Case 4
                                key = [Enum].GetName(GetType(Fields), Fields.OPMODE)
                                value = m_HuntValue_OPMODE

                            Case 5
                                key = [Enum].GetName(GetType(Fields), Fields.LNO)
                                value = m_HuntValue_LNO

                            Case 6
                                key = [Enum].GetName(GetType(Fields), Fields.EQN)
                                value = m_HuntValue_EQN

                            Case 7
                                key = [Enum].GetName(GetType(Fields), Fields.HGLDN)
                                value = m_HuntValue_HGLDN

                            Case 8
                                key = [Enum].GetName(GetType(Fields), Fields.CAT)
                                value = m_HuntValue_CAT
                        End Select
                        m_HuntColumnCount += 1
                        nvc.Add(key, value)
                    Loop
                Else
                    m_HuntColumnCount += 1
                    nvc.Add(key, value)
                End If


            End Sub

            Private Function GetAllValuesFromLine(line As String) As Specialized.NameValueCollection
                Dim nvc As New Specialized.NameValueCollection()
                GetKeyValueFromString(nvc, line)

                Return nvc
            End Function

            ''' <summary>
            ''' Returns the 1-based position of the first letter, or 0 when there is none; InStr
            ''' lands on the same place because no earlier character is a letter.
            ''' </summary>
            Private Function GetPositionOfFirstLetter(line As String) As Integer

                Dim position As Integer
                For Each c As String In line

                    If Char.IsLetter(c) Then

                        position = InStr(line, c)

                        Exit For

                    End If

                Next

                Return position

            End Function

            Private Function CreateNewRow() As DataRow
                Dim newrow As DataRow = m_dtReportData.NewRow
                Return newrow

            End Function

            Private Sub AddRowToTable(valuesInOrder As ArrayList)
                m_dtReportData.LoadDataRow(valuesInOrder.ToArray, True)

            End Sub

            ''' <summary>
            ''' Columns follow Fields positions 0 to FieldsUbound, with MPAD named by its long label
            ''' so parsed keys match the column names.
            ''' </summary>
            Private Sub BuildDataTable()
                m_dtReportData = New DataTable()

                Dim col As DataColumn
                Dim indx As Integer = 0

                For indx = 0 To Fields.FieldsUbound

                    Dim name As String = [Enum].GetName(GetType(Fields), indx)
                    If name = [Enum].GetName(GetType(Fields), Fields.MPAD) Then name = "MULTIPLE PRIVATE ACCESS DN'S"

                    col = New DataColumn(name)
                    m_dtReportData.Columns.Add(col)

                Next

            End Sub

            Function GetTableForImport() As DataTable
                Return Nothing

            End Function


        End Class


#End Region

    End Class

End Namespace
