' Turns the raw bytes of a switch report into a DataTable whose columns depend on the requested
' sync action. Parse picks one parser. The line-based parsers split the text with ParseLines,
' create a table whose string columns are named after a field enum, and match each line against
' regexes, carrying header values such as a mounting location, speed-dial list or hunt code
' forward onto the detail rows that follow. The configured-set report instead reads the same
' stream three times: once to discover columns from key=value and key:value tokens, once to fill
' one row per set and derive feature-key rows, and once to merge key data from the TAPRO and KCSU
' sections. Those passes share m_dtReportData, the section flags, m_MainNumber and the number plan
' in m_dtDialPlanMain, so they must run in that order, and most stored station and code numbers
' first pass through ConvertedDialPlan.
Imports System.Text.RegularExpressions
Imports System.IO
Imports Unique.CAIRS.Common
Imports System.Text
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Utility
Imports System.Data
Imports System.Data.SqlClient
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Core.Business
Imports Unique.Utilities

Namespace SwitchReportParser
    ''' <summary>
    ''' Per-parse state lives in instance fields, so two Parse calls running at the same time on one
    ''' instance would share and overwrite it.
    ''' </summary>
    Public Class HiPath
        Inherits Common.Helpers.SwitchSync.Parser.ReportParserBase
        ''' <summary>
        ''' Created in Parse and used for every ConvertedDialPlan call in the parsers.
        ''' </summary>
        Dim m_clsSwitchSync As SwitchSync
        ''' <summary>
        ''' The configured-set table; columns are added in the first pass and rows in the later
        ''' passes, and every configured-set helper reads or writes it directly rather than taking
        ''' it as an argument.
        ''' </summary>
        Dim m_dtReportData As DataTable
        ''' <summary>
        ''' True while the current line lies in a section whose tokens or table lines should be
        ''' read; only marker lines change it, so its value carries over from one line to the next
        ''' and from one pass to the next.
        ''' </summary>
        Dim m_FindData As Boolean
        ''' <summary>
        ''' In the TAPRO/KCSU pass, True inside a "FUNCTION KEYS WHICH DIFFER" section (station and
        ''' option lines) and False inside a "LINE KEY ASSIGNMENT OF" section (key and station
        ''' lines).
        ''' </summary>
        Dim m_TAPROData As Boolean
        ''' <summary>
        ''' Number taken from the last word of the most recent "LINE KEY ASSIGNMENT OF" line, after
        ''' number-plan conversion; every KCSU key line that follows is attached to the set whose
        ''' SDT_PEN equals it.
        ''' </summary>
        Dim m_MainNumber As String
        ''' <summary>
        ''' Number plan rows for the switch, loaded at the start of every parser that converts
        ''' numbers and passed into each ConvertedDialPlan call.
        ''' </summary>
        Dim m_dtDialPlanMain As DataTable
        ''' <summary>
        ''' Switch GUID from the arguments, used to load the number plan and to look up feature key
        ''' maps.
        ''' </summary>
        Dim m_SwitchGUID As Guid
        ''' <summary>
        ''' Switch type resolved from the GUID; only the feature-key lookups of the configured-set
        ''' report use it.
        ''' </summary>
        Dim m_SwitchType As Integer
        ''' <summary>
        ''' Splits one "key=value" or "key:value" token. Key is trimmed and Value has every space
        ''' removed, so "COS = 1 2" gives Key "COS" and Value "12". When the chosen separator does
        ''' not occur exactly once both stay empty, and every caller treats an empty Key or Value as
        ''' a token to ignore.
        ''' </summary>
        Private Class KeyValue
            Public Key As String = ""
            Public Value As String = ""
            Public Sub New(ByVal lineWithMarker As String)
                Dim sep As String
                ' "=" wins whenever it appears anywhere in the token, even after a colon, so
                ' "A:B=C" is split on "=" into Key "A:B" and Value "C".
                If InStr(lineWithMarker, "=") > 0 Then
                    sep = "="
                Else
                    sep = ":"
                End If

                Dim val = Split(lineWithMarker, sep)
                If val.Length = 2 Then
                    Key = Trim(val(0))
                    Value = RBC(val(1))
                End If
            End Sub

            ''' <summary>
            ''' Removes only the plain space character; tabs and other whitespace stay in the value.
            ''' </summary>
            Private Function RBC(ByVal str As String) As String
                RBC = Regex.Replace(str, " ", "")
            End Function


        End Class
        ''' <summary>
        ''' Stores the arguments, resolves the switch GUID and type, then runs the parser matching
        ''' args.SyncAction over a MemoryStream wrapping the report bytes. An action with no branch
        ''' here is written to the event log as information and returns Nothing rather than an empty
        ''' table.
        ''' </summary>
        Public Overrides Function Parse(ByVal args As Common.Helpers.SwitchSync.Parser.SwitchReportData) As DataTable
            m_args = args
            m_clsSwitchSync = New SwitchSync
            m_SwitchGUID = args.Switch.GUID
            ' Resolved for every action, although only the configured-set feature-key lookups read
            ' it.
            m_SwitchType = Switch.DoGetSwitchType(m_SwitchGUID)
            Dim dt As New DataTable
            ' The stream is disposed when Parse returns; each parser reads it to the end first,
            ' and the StreamReaders used inside also close it when they are disposed.
            Using MemStream As New MemoryStream(args.Report.ReportData)
                Select Case args.SyncAction
                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Configured_Sets
                        dt = ParseSETReport(MemStream)
                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Port
                        dt = ParsePENReport(MemStream)
                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Feature_Key_Maps
                        dt = ParseFKMPReport(MemStream)
                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Switch_Speed_Dial
                        dt = ParseSPEEDReport(MemStream)
                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Switch_Hunt_Group_Members
                        dt = ParseSwitchHUNTReport(MemStream)
                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Number_Plan_Listing
                        dt = ParseDIALPLANLISTINGReport(MemStream)
                    Case Else
                        EventLogWriter.WriteToEventLog(String.Format("The sync action {0} is not implemented for this switch type", args.SyncAction.ToString), EventLogEntryType.Information)
                        Return Nothing
                End Select
                Return dt
            End Using
        End Function

        ''' <summary>
        ''' Reads the whole stream and splits it on the first line-break style found, tested in the
        ''' order CRLF, LFCR, CR, LF. The pattern handed back through the ByRef delimiter is what
        ''' the parsers use to re-split each record; since records were already split on that break,
        ''' the re-split normally yields a single element. Text with no line break at all becomes
        ''' one record.
        ''' </summary>
        Private Function ParseLines(ByVal memStream As MemoryStream, ByRef delimiter As String) As String()

            Using sr As New StreamReader(memStream)
                Dim sReportData As String = sr.ReadToEnd
                Dim lines() As String
                ' CRLF must be tested before a lone CR or LF: splitting CRLF text on CR alone
                ' would leave a leading LF on every line and break the "^" anchored patterns.
                If Regex.IsMatch(sReportData, String.Format("\r\n")) Then
                    lines = Regex.Split(sReportData, "\r\n")
                    ' The returned pattern also accepts a doubled CR before the LF, which the
                    ' split just performed does not.
                    delimiter = "\r?\r\n"
                ElseIf Regex.IsMatch(sReportData, String.Format("\n\r")) Then
                    lines = Regex.Split(sReportData, "\n\r")
                    delimiter = "\n\r"
                ElseIf Regex.IsMatch(sReportData, String.Format("\r")) Then
                    lines = Regex.Split(sReportData, "\r")
                    delimiter = "\r"
                Else
                    lines = Regex.Split(sReportData, "\n")
                    delimiter = "\n"
                End If

                Return lines
            End Using
        End Function
        ''' <summary>
        ''' Reads the port report into PortDetails columns; no number-plan conversion is applied to
        ''' any value here.
        ''' </summary>
        Private Function ParsePENReport(ByVal memStream As MemoryStream) As DataTable
            Dim delimiter As String = ""
            Dim records() As String = ParseLines(memStream, delimiter)

            Dim reportTable As DataTable = GetPENTable()
            DoPENReport(reportTable, records, delimiter)

            Return reportTable

        End Function
        ''' <summary>
        ''' Walks the records in order, remembering the latest module name, mounting location and
        ''' the FULL_PORT composed from it; each later circuit line becomes a row whose PORT is
        ''' FULL_PORT plus the circuit number without leading zeros. Circuit lines met before any
        ''' mounting location are skipped because FULL_PORT is still empty.
        ''' </summary>
        Private Sub DoPENReport(ByVal reportTable As DataTable, ByVal records() As String, ByVal delimiter As String)
            ' The location must be four characters, a dot, three non-blank characters, one to
            ' three spaces, then two five-character groups separated by exactly one space,
            ' followed by whitespace and a module name of three to seven non-blank characters.
            Dim MOUNTING_LOCATIONPattern As String = "^\s+(?<MOUNTING_LOCATION>[\S\s]{4}\.[\S]{3}[\s]{1,3}[\S]{5}[\s]{1}[\S]{5})\s+(?<MODULE_NAME>[\S]{3,7})"
            ' A circuit line carries a three-digit circuit, a line number of up to four digits, an
            ' optional station number and SI, a bus type that is either two words or exactly 13
            ' spaces, and a status of three or more word characters.
            Dim portPattern As String = "^\s+(?<CCT>\d{3})\s+(?<LINE>\d{1,4})\s+(?<STNO>\d{0,7})\s+(?<SI>\w{0,6})\s+(?<BUS_TYPE>\w+\s{1}\w+|\s{13})\s+(?<STATUS>\w{3,})"
            Dim [MODULE] As String = ""
            Dim mounting_location As String = ""
            Dim mountingArray() As String
            Dim CABINET As String = ""
            Dim SLOT As String = ""
            Dim PORT As String = ""
            Dim CIR_NO_slot As String = ""
            Dim subModule As String = ""
            Dim CCT As String = ""
            Dim FULL_PORT As String = ""
            Dim m As Match
            For i As Integer = 0 To records.Length - 1
                ' A row is created per record but added only if a circuit line on that record
                ' filled PORT.
                Dim r As DataRow = reportTable.NewRow
                ' Because the records were split on the same break, this normally gives one
                ' element and the inner loop runs once.
                Dim line() As String = Regex.Split(records(i), delimiter)
                For j As Integer = 0 To line.Length - 1
                    If Regex.IsMatch(line(j), MOUNTING_LOCATIONPattern) Then
                        m = Regex.Match(line(j), MOUNTING_LOCATIONPattern)
                        [MODULE] = m.Groups(Utility.SwitchReportFields.HiPath.PortDetails.MODULE_NAME.ToString).Value
                        mounting_location = m.Groups(Utility.SwitchReportFields.HiPath.PortDetails.MOUNTING_LOCATION.ToString).Value
                        ' Collapsing the three-space gap first and then two-space gaps leaves
                        ' single spaces, so the split below sees exactly one separator between
                        ' groups.
                        mounting_location = Replace(mounting_location, "   ", " ")
                        mounting_location = Replace(mounting_location, "  ", " ")

                        ' Worked example: location "1234.567  10.02 03.04" collapses to "1234.567
                        ' 10.02 03.04"; dropping the first three characters and splitting on
                        ' spaces gives "4.567", "10.02" and "03.04", so CABINET is "10", the slot
                        ' number "03", the port "4" once its leading zero goes, and FULL_PORT
                        ' "10-03-4". A later circuit "007" then yields PORT "10-03-4-7".
                        mountingArray = Split(Mid(mounting_location, 4), " ")
                        CABINET = mountingArray(1)
                        ' Both later groups need a dot; without one InStr returns 0 and Left
                        ' receives a length of -1, which throws.
                        CABINET = Left(CABINET, InStr(CABINET, ".") - 1)
                        SLOT = mountingArray(2)
                        ' The slot part keeps its leading zeros while the port part after the dot
                        ' loses them.
                        CIR_NO_slot = Left(SLOT, InStr(SLOT, ".") - 1)
                        PORT = Mid(SLOT, InStr(SLOT, ".") + 1)
                        PORT = DoPENReport_CleanOutFillers(PORT, "0")
                        SLOT = CIR_NO_slot & "-" & PORT
                        FULL_PORT = CABINET & "-" & SLOT
                    End If
                    ' FULL_PORT stays set across records, so every circuit line inherits the most
                    ' recent mounting location and module until the next mounting line replaces
                    ' them.
                    If FULL_PORT <> "" Then
                        If Regex.IsMatch(line(j), portPattern) Then
                            m = Regex.Match(line(j), portPattern)
                            CCT = m.Groups(Utility.SwitchReportFields.HiPath.PortDetails.CCT.ToString).Value
                            subModule = DoPENReport_CleanOutFillers(CCT, "0")

                            r.Item(Utility.SwitchReportFields.HiPath.PortDetails.PORT.ToString) = FULL_PORT & "-" & subModule

                            r.Item(Utility.SwitchReportFields.HiPath.PortDetails.MOUNTING_LOCATION.ToString) = mounting_location
                            r.Item(Utility.SwitchReportFields.HiPath.PortDetails.MODULE_NAME.ToString) = [MODULE]
                            r.Item(Utility.SwitchReportFields.HiPath.PortDetails.CCT.ToString) = CCT
                            r.Item(Utility.SwitchReportFields.HiPath.PortDetails.LINE.ToString) = m.Groups(Utility.SwitchReportFields.HiPath.PortDetails.LINE.ToString).Value
                            r.Item(Utility.SwitchReportFields.HiPath.PortDetails.STNO.ToString) = m.Groups(Utility.SwitchReportFields.HiPath.PortDetails.STNO.ToString).Value
                            r.Item(Utility.SwitchReportFields.HiPath.PortDetails.SI.ToString) = m.Groups(Utility.SwitchReportFields.HiPath.PortDetails.SI.ToString).Value
                            r.Item(Utility.SwitchReportFields.HiPath.PortDetails.BUS_TYPE.ToString) = m.Groups(Utility.SwitchReportFields.HiPath.PortDetails.BUS_TYPE.ToString).Value
                            r.Item(Utility.SwitchReportFields.HiPath.PortDetails.STATUS.ToString) = m.Groups(Utility.SwitchReportFields.HiPath.PortDetails.STATUS.ToString).Value
                        End If
                    End If
                Next

                ' The detached row of a record without a circuit match still has a DBNull PORT and
                ' is simply dropped.
                If r.Item(Utility.SwitchReportFields.HiPath.PortDetails.PORT.ToString) Is System.DBNull.Value Then Continue For
                reportTable.Rows.Add(r)
            Next
        End Sub
        ''' <summary>
        ''' Strips leading copies of a one-character pad but always keeps at least one character:
        ''' "007" becomes "7", "000" becomes "0", and an empty string comes back empty.
        ''' </summary>
        Private Function DoPENReport_CleanOutFillers(ByVal dataToClean As String, ByVal removePadFromLeft As String) As String
            Dim stopLooking As Boolean
            Do Until stopLooking
                ' Stopping at length one is what keeps a single "0" when the value is all padding.
                If Len(dataToClean) = 1 Then Exit Do
                If InStr(dataToClean, removePadFromLeft) = 1 Then
                    dataToClean = Mid$(dataToClean, 2)
                Else
                    stopLooking = True
                End If
            Loop
            Return dataToClean
        End Function

        ''' <summary>
        ''' Every column is named after a PortDetails member and holds strings, because
        ''' Columns.Add(name) uses the default String type; the parser addresses the columns by the
        ''' same enum names.
        ''' </summary>
        Private Function GetPENTable() As DataTable
            Dim dt As New DataTable
            Dim names As String() = [Enum].GetNames(GetType(Utility.SwitchReportFields.HiPath.PortDetails))
            For Each name As String In names
                dt.Columns.Add(name)
            Next
            Return dt
        End Function
        ''' <summary>
        ''' Reads the feature key map report into FeatureKeyMap columns; no number-plan conversion
        ''' is applied here.
        ''' </summary>
        Private Function ParseFKMPReport(ByVal memStream As MemoryStream) As DataTable
            Dim delimiter As String = ""
            Dim records() As String = ParseLines(memStream, delimiter)
            Dim reportTable As DataTable = GetFKMPTable()
            DoFKMPReport(reportTable, records, delimiter)
            Return reportTable
        End Function
        ''' <summary>
        ''' A header line sets STD, DIGTYP and the quoted service text and resets the add-on number
        ''' to 0; the key lines after it add one row per key/layout pair, all stamped with the
        ''' current header values. A key line that also fills the DIGTYP column replaces DIGTYP and
        ''' sets the add-on number from its last digit; key lines with an empty DIGTYP column keep
        ''' both. The patterns are tried in order and the first hit wins.
        ''' </summary>
        Private Sub DoFKMPReport(ByVal reportTable As DataTable, ByVal records() As String, ByVal delimiter As String)
            ' Header line "| STD | DIGTYP | "service text"", with STD of one to three digits and
            ' DIGTYP of six or seven non-blank characters; the greedy service group runs from the
            ' first double quote to the last one on the line.
            Dim STDDIGTYPSerivcePattern As String = "\s*\|\s*(?<STD>[\d]{1,3})\s*\|\s*(?<DIGTYP>[\S]{6,7})\s*\|\s*\""(?<SERVICE_INFO>[\s\S]+)\"""
            ' A key line that names DIGTYP and holds exactly five pairs, each a key number of one
            ' to three digits, one space and a layout of two to eight non-blank characters.
            Dim _1keyPattern As String = "\s*\|\s*\|\s*(?<DIGTYP>[\S]{6,7})\s*\|\s*(?<KEY_NUM_1>[\d]{1,3})\s{1}(?<KEY_LAYOUT_1>[\S]{2,8})\s*(?<KEY_NUM_2>[\d]{1,3})\s{1}(?<KEY_LAYOUT_2>[\S]{2,8})\s*(?<KEY_NUM_3>[\d]{1,3})\s{1}(?<KEY_LAYOUT_3>[\S]{2,8})\s*(?<KEY_NUM_4>[\d]{1,3})\s{1}(?<KEY_LAYOUT_4>[\S]{2,8})\s*(?<KEY_NUM_5>[\d]{1,3})\s{1}(?<KEY_LAYOUT_5>[\S]{2,8})\s*\|"
            ' The remaining patterns all have empty STD and DIGTYP columns and differ only in how
            ' many pairs precede the closing pipe: five, four, three, two and one, matching the
            ' number of AddFKMRow calls in their branches.
            Dim _2keyPattern As String = "\s*\|\s*\|\s*\|\s*(?<KEY_NUM_1>[\d]{1,3})\s{1}(?<KEY_LAYOUT_1>[\S]{2,8})\s*(?<KEY_NUM_2>[\d]{1,3})\s{1}(?<KEY_LAYOUT_2>[\S]{2,8})\s*(?<KEY_NUM_3>[\d]{1,3})\s{1}(?<KEY_LAYOUT_3>[\S]{2,8})\s*(?<KEY_NUM_4>[\d]{1,3})\s{1}(?<KEY_LAYOUT_4>[\S]{2,8})\s*(?<KEY_NUM_5>[\d]{1,3})\s{1}(?<KEY_LAYOUT_5>[\S]{2,8})\s*\|"
            Dim _3keyPattern As String = "\s*\|\s*\|\s*\|\s*(?<KEY_NUM_1>[\d]{1,3})\s{1}(?<KEY_LAYOUT_1>[\S]{2,8})\s*(?<KEY_NUM_2>[\d]{1,3})\s{1}(?<KEY_LAYOUT_2>[\S]{2,8})\s*(?<KEY_NUM_3>[\d]{1,3})\s{1}(?<KEY_LAYOUT_3>[\S]{2,8})\s*(?<KEY_NUM_4>[\d]{1,3})\s{1}(?<KEY_LAYOUT_4>[\S]{2,8})\s*\|"
            Dim _4keyPattern As String = "\s*\|\s*\|\s*\|\s*(?<KEY_NUM_1>[\d]{1,3})\s{1}(?<KEY_LAYOUT_1>[\S]{2,8})\s*(?<KEY_NUM_2>[\d]{1,3})\s{1}(?<KEY_LAYOUT_2>[\S]{2,8})\s*(?<KEY_NUM_3>[\d]{1,3})\s{1}(?<KEY_LAYOUT_3>[\S]{2,8})\s*\|"
            Dim _5keyPattern As String = "\s*\|\s*\|\s*\|\s*(?<KEY_NUM_1>[\d]{1,3})\s{1}(?<KEY_LAYOUT_1>[\S]{2,8})\s*(?<KEY_NUM_2>[\d]{1,3})\s{1}(?<KEY_LAYOUT_2>[\S]{2,8})\s*\|"
            Dim _6keyPattern As String = "\s*\|\s*\|\s*\|\s*(?<KEY_NUM_1>[\d]{1,3})\s{1}(?<KEY_LAYOUT_1>[\S]{2,8})\s*\|"
            Dim STD As String = ""
            Dim DIGTYP As String = ""
            Dim _addOnNum As Byte
            Dim SERVICE_INFO As String = ""
            Dim m As Match
            For i As Integer = 0 To records.Length - 1
                Dim line() As String = Regex.Split(records(i), delimiter)
                For j As Integer = 0 To line.Length - 1
                    If Regex.IsMatch(line(j), STDDIGTYPSerivcePattern) Then
                        m = Regex.Match(line(j), STDDIGTYPSerivcePattern)
                        STD = m.Groups(Utility.SwitchReportFields.HiPath.FeatureKeyMap.STD.ToString).Value
                        DIGTYP = m.Groups(Utility.SwitchReportFields.HiPath.FeatureKeyMap.DIGTYP.ToString).Value
                        SERVICE_INFO = m.Groups(Utility.SwitchReportFields.HiPath.FeatureKeyMap.SERVICE_INFO.ToString).Value
                        _addOnNum = 0
                    ElseIf Regex.IsMatch(line(j), _1keyPattern) Then
                        m = Regex.Match(line(j), _1keyPattern)
                        DIGTYP = m.Groups(Utility.SwitchReportFields.HiPath.FeatureKeyMap.DIGTYP.ToString).Value
                        ' The last character of DIGTYP must be a digit or CByte throws; a DIGTYP
                        ' ending in "2" gives add-on 2 for this line and every following key line
                        ' until the next header.
                        _addOnNum = CByte(Right(DIGTYP, 1))
                        ' The suffix picks which numbered group pair the row reads, so "_3" reads
                        ' KEY_NUM_3 and KEY_LAYOUT_3.
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_1")
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_2")
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_3")
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_4")
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_5")
                    ElseIf Regex.IsMatch(line(j), _2keyPattern) Then
                        m = Regex.Match(line(j), _2keyPattern)
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_1")
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_2")
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_3")
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_4")
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_5")
                    ElseIf Regex.IsMatch(line(j), _3keyPattern) Then
                        m = Regex.Match(line(j), _3keyPattern)
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_1")
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_2")
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_3")
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_4")
                    ElseIf Regex.IsMatch(line(j), _4keyPattern) Then
                        m = Regex.Match(line(j), _4keyPattern)
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_1")
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_2")
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_3")
                    ElseIf Regex.IsMatch(line(j), _5keyPattern) Then
                        m = Regex.Match(line(j), _5keyPattern)
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_1")
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_2")
                    ElseIf Regex.IsMatch(line(j), _6keyPattern) Then
                        m = Regex.Match(line(j), _6keyPattern)
                        AddFKMRow(reportTable, m, STD, DIGTYP, SERVICE_INFO, _addOnNum, "_1")
                    End If
                Next
            Next
        End Sub
        ''' <summary>
        ''' Builds the group names by appending FieldStrPos to the KEY_NUM and KEY_LAYOUT enum
        ''' names, so the suffix must name a pair present in the pattern; a missing group yields an
        ''' empty value that CByte rejects. Key numbers above 255 also fail CByte although the
        ''' pattern accepts three digits.
        ''' </summary>
        Private Sub AddFKMRow(ByRef reportTable As DataTable, ByVal m As Match, ByVal std As String, ByVal digtyp As String, ByVal serviceInfo As String, ByVal addOnNum As Byte, ByVal FieldStrPos As String)
            Dim r As DataRow = reportTable.NewRow
            Dim _keyNum As Byte = CByte(m.Groups(Utility.SwitchReportFields.HiPath.FeatureKeyMap.KEY_NUM.ToString & FieldStrPos).Value)
            Dim _keyLayout As String = m.Groups(Utility.SwitchReportFields.HiPath.FeatureKeyMap.KEY_LAYOUT.ToString & FieldStrPos).Value
            r.Item(Utility.SwitchReportFields.HiPath.FeatureKeyMap.STD.ToString) = std
            r.Item(Utility.SwitchReportFields.HiPath.FeatureKeyMap.DIGTYP.ToString) = digtyp
            r.Item(Utility.SwitchReportFields.HiPath.FeatureKeyMap.SERVICE_INFO.ToString) = serviceInfo
            r.Item(Utility.SwitchReportFields.HiPath.FeatureKeyMap.ADDON_NUM.ToString) = addOnNum
            r.Item(Utility.SwitchReportFields.HiPath.FeatureKeyMap.KEY_NUM.ToString) = _keyNum
            r.Item(Utility.SwitchReportFields.HiPath.FeatureKeyMap.KEY_LAYOUT.ToString) = _keyLayout
            reportTable.Rows.Add(r)
        End Sub
        ''' <summary>
        ''' Columns are named after the FeatureKeyMap members and hold strings, so the Byte add-on
        ''' and key numbers are stored as text.
        ''' </summary>
        Private Function GetFKMPTable() As DataTable
            Dim dt As New DataTable
            Dim names As String() = [Enum].GetNames(GetType(Utility.SwitchReportFields.HiPath.FeatureKeyMap))
            For Each name As String In names
                dt.Columns.Add(name)
            Next
            Return dt
        End Function


        ''' <summary>
        ''' Builds m_dtReportData from the configured-set report in four steps on one StreamReader:
        ''' discover columns, add the fixed key columns, fill rows, then merge TAPRO/KCSU key data.
        ''' Any exception is rethrown with the line count of the pass that was running, since each
        ''' pass restarts the count at 1.
        ''' </summary>
        Private Function ParseSETReport(ByVal memStream As MemoryStream) As DataTable
            m_dtReportData = New DataTable

            Using sr As New StreamReader(memStream)
                Dim lineNumber As Integer = 1
                Try
                    Dim dPManalyzer As New SwitchSync
                    ' The number plan must be in place before the row and TAPRO/KCSU passes, which
                    ' convert PEN values, main numbers and stations with it.
                    m_dtDialPlanMain = dPManalyzer.GetNumberPlanMainBySwitch_SwitchGUID(m_SwitchGUID)
                    BuildDataSet_DoBuild_BuildCols(memStream, sr, lineNumber)
                    ' The fixed key columns must exist before any row is written, because
                    ' UpdateValue sets KCSU_KYNO and KCSU_STATION on every main row and a missing
                    ' column throws.
                    BuildDataSet_DoBuild_BuildCols_TAPROKCSU()
                    'need to get the colimns before loading up the data values
                    BuildDataSet_DoBuild_BuildRowValues(memStream, sr, lineNumber)
                    ' This pass runs on the complete table, including the feature-key rows made
                    ' during the row pass, so TAPRO lines can overwrite the options on those rows.
                    BuildDataSet_DoBuild_BuildRowValues_TAPROKCSU(memStream, sr, lineNumber)
                Catch ex As Exception
                    ' lineNumber is updated ByRef by each pass, so the message names the line
                    ' reached in the pass that failed.
                    Throw New ApplicationException("Failed to parse data on line " & lineNumber.ToString, ex)
                End Try

            End Using


            Return m_dtReportData
        End Function

        ''' <summary>
        ''' First pass: every line goes through ProcessLine in column mode, which only adds a column
        ''' for each key that appears with a non-empty value inside a data section. On a fresh
        ''' instance m_FindData starts False, so nothing is collected before the first section
        ''' marker.
        ''' </summary>
        Private Sub BuildDataSet_DoBuild_BuildCols(ByVal memoryStream As Stream, ByVal sr As StreamReader, ByRef lineNumber As Integer)
            'looks for all of the comman and = marks to get the fields
            Dim line As String
            lineNumber = 1

            While Not sr.EndOfStream
                line = sr.ReadLine

                ' No values are written in column mode, so the row stays Nothing.
                Dim currentRow As DataRow = Nothing
                BuildDataSet_DoBuild_Build_ProcessLine(line, False, currentRow)
                lineNumber += 1
            End While
        End Sub
        ''' <summary>
        ''' Handles one line in either mode. Section markers only toggle m_FindData and are not
        ''' tokenized. Inside a section the loop peels tokens off the front of the line: it takes
        ''' whichever of the first "=" and first ":" comes earlier, cuts at the first space after
        ''' it, and repeats on the remainder until neither sign is left. In column mode each token
        ''' may add a column; in value mode it may open a new set row and then writes its value into
        ''' the current row.
        ''' </summary>
        Private Sub BuildDataSet_DoBuild_Build_ProcessLine(ByVal line As String, ByVal SaveValueToCol As Boolean, ByRef currentRow As DataRow)

            Dim ix As Integer
            Dim iy As Integer
            Dim fCC As Boolean

            Try

                ' Markers are tested in this order, so a line holding one of the opening phrases
                ' and also "ATTRIBUTES" opens a section.
                If line.Contains("USER DATA") Then
                    m_FindData = True
                    Return
                ElseIf line.Contains("ACTIVATION IDENTIFIERS FOR FEATURES") Then
                    m_FindData = True
                    Return
                ElseIf line.Contains("FEATURES AND GROUP MEMBERSHIPS") Then
                    m_FindData = True
                    Return
                ElseIf line.Contains("ATTRIBUTES") Then
                    m_FindData = False
                    Return
                End If
                Dim from As Integer
                Dim ColHEader As String = ""
                If m_FindData Then

                    ' fCC turns True only when the remaining text holds neither "=" nor ":", which
                    ' ends the loop for this line.
                    Do Until fCC = True
                        'find the first equal sign
                        ix = InStr(line, "=")
                        'find the first colon
                        iy = InStr(line, ":")
                        'is = is selected if the = sign is before the : and both positive values
                        'or if : is 0 and = is not
                        If (ix < iy Or iy = 0) AndAlso ix > 0 Then
                            ''if an "=" was before ":"
                            ''taking character before "="
                            fCC = False
                            ' Worked example: "COS=5 COR=7" is cut at the space after "=", giving
                            ' "COS=5" and the remainder " COR=7"; no space follows its "=", so the
                            ' remainder becomes the last token. A space right after the sign, as
                            ' in "COS = 5", cuts the token to "COS =" with an empty value, which
                            ' column and value handling both ignore.
                            from = InStr(ix, line, " ")
                            ColHEader = Trim(Left(line, from))

                            ' For KEY_ASSIGNED_DNO the cut moves 14 characters further, so up to
                            ' 14 more characters, spaces included, join the token; KeyValue later
                            ' strips the spaces.
                            If InStr(ColHEader, Utility.SwitchReportFields.HiPath.ConfiguredSet.KEY_ASSIGNED_DNO.ToString) > 0 Then
                                from = from + 14
                                ColHEader = Trim(Left(line, from))
                            ElseIf InStr(ColHEader, Utility.SwitchReportFields.HiPath.ConfiguredSet.SDT_TYPE_OF_SET.ToString) > 0 Then
                                from = from + 9
                                ColHEader = Trim(Left(line, from))
                                If InStr(ColHEader, "&") > 0 Then
                                    from = from + 5
                                    ColHEader = Trim(Left(line, from))

                                Else
                                    from = from - 9
                                    ColHEader = Trim(Left(line, from))
                                End If
                            End If
                            ' from is 0 when no space follows the sign, so the whole remainder is
                            ' taken as the last token.
                            If from = 0 Then
                                ColHEader = line
                                line = ""
                            Else
                                ' Mid keeps the space at the cut, so the remainder starts with it;
                                ' the next Trim, or KeyValue's Trim on the last token, removes it.
                                line = Mid(line, from)
                            End If

                            If SaveValueToCol Then
                                ' A token containing the Attributes field name never opens a row,
                                ' but it is still written by the update below.
                                If ColHEader.Contains(Utility.SwitchReportFields.HiPath.ConfiguredSet.Attributes.ToString) Then

                                Else
                                    ' Each SDT_PEN token closes the previous set row and opens a
                                    ' new one, so a set's SDT_PEN must come before its other
                                    ' values; a value token met before the first SDT_PEN reaches
                                    ' UpdateValue with no row and fails.
                                    If ColHEader.Contains(Utility.SwitchReportFields.HiPath.ConfiguredSet.SDT_PEN.ToString) Then
                                        BuildDataSet_DoBuild_BuildRowValues_GetValues(ColHEader, currentRow)
                                    End If

                                End If
                                ' Matching uses Contains, so any key whose name contains "PEN" has
                                ' its value converted through the number plan and is rebuilt as
                                ' "key=value" with spaces already removed.
                                If ColHEader.Contains(Utility.SwitchReportFields.HiPath.ConfiguredSet.SDT_PEN.ToString) OrElse ColHEader.Contains(Utility.SwitchReportFields.HiPath.ConfiguredSet.PEN.ToString) Then
                                    Dim kv As New KeyValue(ColHEader)
                                    kv.Value = m_clsSwitchSync.ConvertedDialPlan(m_dtDialPlanMain, kv.Value, True)
                                    ColHEader = kv.Key & "=" & kv.Value
                                End If


                                BuildDataSet_DoBuild_BuildRowValues_UpdateValue(ColHEader, currentRow)
                            Else
                                ' Column mode: the token's key becomes a column if it carries a
                                ' value.
                                BuildDataSet_DoBuild_BuildTable_AddColumnIfMissing(ColHEader)

                            End If
                        ElseIf iy > 0 Then
                            ' Reached when ":" comes first or there is no "=" at all; the token is
                            ' cut at the first space after the colon.
                            fCC = False
                            ''if an ":" was before "="
                            ''taking character before ":"
                            from = InStr(iy, line, " ")
                            ColHEader = Trim(Left(line, from))
                            ' NAC and MISC tokens take three more characters past the cut.
                            If InStr(ColHEader, Utility.SwitchReportFields.HiPath.ConfiguredSet.NAC.ToString) > 0 OrElse _
                               InStr(ColHEader, Utility.SwitchReportFields.HiPath.ConfiguredSet.MISC.ToString) > 0 Then
                                from = from + 3
                                ColHEader = Trim(Left(line, from))

                            End If

                            If from = 0 Then
                                ColHEader = line
                                line = ""
                            Else
                                line = Mid(line, from)
                            End If


                            ' Colon tokens skip the row-opening and number-plan steps and go
                            ' straight to the value or column handling.
                            If SaveValueToCol Then
                                BuildDataSet_DoBuild_BuildRowValues_UpdateValue(ColHEader, currentRow)
                            Else
                                BuildDataSet_DoBuild_BuildTable_AddColumnIfMissing(ColHEader)

                            End If
                        Else

                            ' Neither sign remains, so the loop ends.
                            fCC = True
                        End If

                    Loop
                End If

            Catch ex As Exception
                ' This adds the line text; ParseSETReport wraps the exception again with the line
                ' count.
                Throw New ApplicationException("Failed to build table while parsing the following data: " & line, ex)
            End Try
        End Sub

        ''' <summary>
        ''' Adds a String column named after the token's key only when both key and value are
        ''' non-empty and no column of that name exists; repeated keys and tokens such as "KEY=" add
        ''' nothing.
        ''' </summary>
        Private Sub BuildDataSet_DoBuild_BuildTable_AddColumnIfMissing(ByVal line As String)
            Dim kv As New KeyValue(line)
            Dim c As DataColumn
            If kv.Value <> "" Then
                If Trim(kv.Key) = "" Then
                    Return
                End If

                If Not m_dtReportData.Columns.Contains(kv.Key) Then

                    c = New DataColumn(kv.Key, GetType(String))
                    m_dtReportData.Columns.Add(c)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Each name gets the placeholder value "ADD" only because AddColumnIfMissing ignores
        ''' tokens with empty values; nothing is stored in any row.
        ''' </summary>
        Private Sub BuildDataSet_DoBuild_BuildCols_TAPROKCSU()
            BuildDataSet_DoBuild_BuildTable_AddColumnIfMissing(Utility.SwitchReportFields.HiPath.ConfiguredSet.KCSU_STATION.ToString & "=ADD")
            BuildDataSet_DoBuild_BuildTable_AddColumnIfMissing(Utility.SwitchReportFields.HiPath.ConfiguredSet.KCSU_KYNO.ToString & "=ADD")
            BuildDataSet_DoBuild_BuildTable_AddColumnIfMissing(Utility.SwitchReportFields.HiPath.ConfiguredSet.TAPRO_STATION.ToString & "=ADD")
            BuildDataSet_DoBuild_BuildTable_AddColumnIfMissing(Utility.SwitchReportFields.HiPath.ConfiguredSet.OPTIONS.ToString & "=ADD")
            BuildDataSet_DoBuild_BuildTable_AddColumnIfMissing(Utility.SwitchReportFields.HiPath.ConfiguredSet.IsPrimary.ToString & "=ADD")
        End Sub
        ''' <summary>
        ''' Second pass in value mode. A set row is added to the table only when the next SDT_PEN
        ''' opens another, so after the last line the row still open is added here and its
        ''' feature-key rows are built.
        ''' </summary>
        Private Sub BuildDataSet_DoBuild_BuildRowValues(ByVal memoryStream As Stream, ByVal sr As StreamReader, ByRef lineNumber As Integer)
            Dim line As String
            Dim currentRow As DataRow = Nothing

            ' The reader has reached the end of its data, so once the stream is rewound its next
            ' read starts again from the first byte.
            memoryStream.Position = 0
            ' The column pass may have ended inside a section; clearing the flag keeps the start
            ' of the report out of data mode until a marker is seen again.
            m_FindData = False
            lineNumber = 1
            While Not sr.EndOfStream
                line = sr.ReadLine
                BuildDataSet_DoBuild_Build_ProcessLine(line, True, currentRow)
                lineNumber += 1
            End While
            ' Nothing is added when the report held no SDT_PEN token inside a data section.
            If currentRow IsNot Nothing Then
                m_dtReportData.Rows.Add(currentRow)
                BuildFKMButtonAssignments(currentRow)
            End If

        End Sub
        ''' <summary>
        ''' Closes the current set row: it is added to the table, its feature-key rows are appended
        ''' after it, and a new detached row marked IsPrimary "Y" is opened for the next set.
        ''' </summary>
        Private Sub BuildDataSet_DoBuild_BuildRowValues_GetValues(ByVal line As String, ByRef currentRow As DataRow)

            If currentRow IsNot Nothing Then
                m_dtReportData.Rows.Add(currentRow)
                BuildFKMButtonAssignments(currentRow)
            End If
            currentRow = m_dtReportData.NewRow
            ' Main set rows carry "Y"; rows made later for extra keys carry "N", and feature rows
            ' leave the column empty.
            currentRow(Utility.SwitchReportFields.HiPath.ConfiguredSet.IsPrimary.ToString) = "Y"


        End Sub
        ''' <summary>
        ''' For a set row that has a feature key mapping, looks up the map, the set type and the key
        ''' limit, reads the key/feature rows stored for add-on 0, and adds one row per key carrying
        ''' the set's PEN, set type, KEY_ASSIGNED_DNO, map name, key number and the manufacturer's
        ''' feature name. A set whose type is not found gets no rows.
        ''' </summary>
        Private Sub BuildFKMButtonAssignments(ByVal currentRow As DataRow)
            If currentRow.Table.Columns.Contains(Utility.SwitchReportFields.HiPath.ConfiguredSet.FeatureKeyMapping.ToString) Then

                If currentRow.Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.FeatureKeyMapping.ToString) IsNot System.DBNull.Value Then
                    Dim FKM As String = currentRow.Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.FeatureKeyMapping.ToString)
                    Dim fkmGUID As Guid = FeatureKeyMap.DoGetFKM(m_SwitchGUID, FKM)

                    ' The set type is converted to String directly, so a set row with a mapping
                    ' but a DBNull SDT_TYPE_OF_SET fails here.
                    Dim setTypeName As String = currentRow.Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.SDT_TYPE_OF_SET.ToString)
                    Dim setTypeGUID As Guid = SetType.DoGetSetType(setTypeName)
                    If setTypeGUID = Guid.Empty Then Exit Sub
                    Dim sd As New SetDevice
                    ' The result is used as the upper bound for key numbers in the query below.
                    Dim maxKey As Integer = sd.GetMinOrMaxKeyForSet(setTypeGUID, m_SwitchType, True)
                    ' Add-on number 0 is always queried, so only the base set's keys come from the
                    ' map here.
                    Dim AddOnNum As Byte = 0
                    Dim dtFKM_Feat_Temp As DataTable = GetFeatureKeyMapFeatIndex_FkmGUID(fkmGUID, AddOnNum, maxKey)
                    Dim PEN As String = currentRow.Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.SDT_PEN.ToString)
                    Dim SwitchFeature As String = StringManip.ObjectToCStr(currentRow.Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.KEY_ASSIGNED_DNO.ToString))
                    If dtFKM_Feat_Temp.Rows.Count > 0 Then
                        Dim lsPENs As String
                        Dim mfmFeatureName As String
                        Dim gotFeat_ls As Guid
                        For Each row As DataRow In dtFKM_Feat_Temp.Rows

                            ' The query compares and sorts this column as an integer, and its
                            ' value is used as the key number of the row built below.
                            lsPENs = row.Item(Common.Schema.FeatureKeyMapFeatIndex.Fields.FeatureGUID.ToString)

                            gotFeat_ls = CType(row.Item(Common.Schema.FeatureKeyMapFeatIndex.Fields.SwitchFeatureCodeMapGUID.ToString), Guid)
                            mfmFeatureName = SwitchFeatureCode.DoGetManufacturerFeatureName(gotFeat_ls, m_SwitchType, 4)
                            ' Rows come out in key order because the query sorts on the key
                            ' column.
                            BuildButtonFeatureRows(PEN, setTypeName, SwitchFeature, FKM, lsPENs, mfmFeatureName)

                        Next

                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' Builds a SELECT over FeatureKeyMapFeatIndex with three conditions added through
        ''' AddSQLExpression with their DbTypes: the map GUID equal, the add-on number equal, and
        ''' FeatureGUID at most maxKey compared as Int32, ordered by FeatureGUID.
        ''' </summary>
        Private Function GetFeatureKeyMapFeatIndex_FkmGUID(ByVal fkmGUID As Guid, ByVal addonNumber As Byte, ByVal maxKey As Integer) As DataTable
            Dim ds As DataSet
            Dim dt As New DataTable
            Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim dc As New DAOHelper.DAOCommandBuilder(daoHelper)
            dc.AddRawSQLText("SELECT * FROM FeatureKeyMapFeatIndex WHERE ")
            dc.AddSQLExpression(Common.Schema.FeatureKeyMapFeatIndex.Fields.FkmGUID.ToString, "=", fkmGUID, DbType.Guid)
            dc.AddRawSQLText(" AND ")
            dc.AddSQLExpression(Common.Schema.FeatureKeyMapFeatIndex.Fields.Addon_Number.ToString, "=", addonNumber, DbType.Byte)
            dc.AddRawSQLText(" AND ")
            dc.AddSQLExpression(Common.Schema.FeatureKeyMapFeatIndex.Fields.FeatureGUID.ToString, "<=", maxKey, DbType.Int32)
            dc.AddRawSQLText(" ORDER BY " & Common.Schema.FeatureKeyMapFeatIndex.Fields.FeatureGUID.ToString)

            ds = daoHelper.DB.ExecuteDataSet(dc.BuildDbCommand(True))
            ' With no result table the method returns a new DataTable with no rows, so the
            ' caller's row count check simply skips the loop.
            If ds.Tables.Count > 0 Then
                dt = ds.Tables(0)
            End If
            Return dt
        End Function

        ''' <summary>
        ''' Writes one token into a row. The first value for a column is stored as is; later values
        ''' for the same column are appended after a comma, so "COS=5" then "COS=7" leave "5,7". On
        ''' the first SDT_PEN write, unless skipMainUpdate is set, the row is marked as a main row:
        ''' KCSU_KYNO becomes 0 and KCSU_STATION gets the PEN. Tokens with an empty key or value
        ''' change nothing, and a key with no column throws.
        ''' </summary>
        Private Sub BuildDataSet_DoBuild_BuildRowValues_UpdateValue(ByVal line As String, ByVal currentRow As DataRow, Optional ByVal skipMainUpdate As Boolean = False)
            Dim kv As New KeyValue(line)
            If kv.Key <> "" AndAlso kv.Value <> "" Then
                If currentRow.Item(kv.Key) Is System.DBNull.Value Then
                    currentRow.Item(kv.Key) = kv.Value
                    ' Key rows built later pass skipMainUpdate so they keep their own key number
                    ' instead of 0.
                    If Not skipMainUpdate Then
                        If kv.Key = Utility.SwitchReportFields.HiPath.ConfiguredSet.SDT_PEN.ToString Then

                            currentRow(Utility.SwitchReportFields.HiPath.ConfiguredSet.KCSU_KYNO.ToString) = 0
                            currentRow(Utility.SwitchReportFields.HiPath.ConfiguredSet.KCSU_STATION.ToString) = kv.Value
                        End If
                    End If
                Else
                    ' Appending keeps every value of a key repeated within one set instead of
                    ' keeping only the last.
                    Dim colVal As String = currentRow.Item(kv.Key).ToString
                    currentRow.Item(kv.Key) = colVal & "," & kv.Value
                End If
            End If
        End Sub


        ''' <summary>
        ''' Third pass: rewinds the stream and hands each line to ProcessLine_TAPROKCSU. m_FindData
        ''' keeps the value the row pass left until one of this pass's markers changes it.
        ''' </summary>
        Private Sub BuildDataSet_DoBuild_BuildRowValues_TAPROKCSU(ByVal memoryStream As Stream, ByVal sr As StreamReader, ByRef lineNumber As Integer)
            Dim line As String

            ' As in the row pass, the rewound stream is read again by the same reader from the
            ' first byte.
            memoryStream.Position = 0
            lineNumber = 1
            While Not sr.EndOfStream
                line = sr.ReadLine
                BuildDataSet_DoBuild_Build_ProcessLine_TAPROKCSU(line)
                lineNumber += 1
            End While
        End Sub
        ''' <summary>
        ''' Uses its own section markers. In a "FUNCTION KEYS WHICH DIFFER" section each station
        ''' line, single number or range, passes its option text to AddButtonFeaturesToDatatable; in
        ''' a "LINE KEY ASSIGNMENT OF" section each key line passes its key number and station to
        ''' AddButtonNumbersToDatatable for the set named on the marker line.
        ''' </summary>
        Private Sub BuildDataSet_DoBuild_Build_ProcessLine_TAPROKCSU(ByVal line As String)
            Try

                If line.Contains("USER DATA") OrElse line.Contains("DISPLAY COMPLETED") Then
                    m_FindData = False
                    Return
                ElseIf line.Contains("FUNCTION KEYS WHICH DIFFER") Then
                    m_FindData = True
                    m_TAPROData = True
                    Return
                ElseIf line.Contains("LINE KEY ASSIGNMENT OF") Then
                    m_FindData = True
                    m_TAPROData = False
                    ' Takes the text after the last space, so a marker line ending in " 3100"
                    ' gives "3100" before conversion.
                    m_MainNumber = Mid(line, InStrRev(line, " ") + 1)
                    m_MainNumber = m_clsSwitchSync.ConvertedDialPlan(m_dtDialPlanMain, m_MainNumber, True)
                    Return
                End If

                If m_FindData = True Then
                    If m_TAPROData Then
                        ' A station line reads "| station | one or two digits | any text | options
                        ' |"; the greedy options group runs to the last pipe on the line.
                        Dim TAPRO_STATION_Pattern As String = "\|\s+(?<TAPRO_STATION>[\d]{1,10})\s*\|\s+\d{1,2}\s+\|\s+[\W\w]+\s+\|\s+(?<OPTIONS>[\s\S]+)\|"
                        ' Same layout with the station written as "from-to"; the single-number
                        ' pattern is tried first and fails on it because a dash follows the
                        ' digits.
                        Dim TAPRO_STATION_RangePattern As String = "\|\s+(?<TAPRO_STATION>[\d]{1,10}\-[\d]{1,10})\s*\|\s+\d{1,2}\s+\|\s+[\W\w]+\s+\|\s+(?<OPTIONS>[\s\S]+)\|"
                        Dim TAPRO_STATION As String = ""
                        Dim TAPRO_KEYS_DIFFER As String = ""
                        Dim m As Match

                        If Regex.IsMatch(line, TAPRO_STATION_Pattern) Then
                            m = Regex.Match(line, TAPRO_STATION_Pattern)
                            TAPRO_STATION = m.Groups(Utility.SwitchReportFields.HiPath.ConfiguredSet.TAPRO_STATION.ToString).Value
                            TAPRO_STATION = m_clsSwitchSync.ConvertedDialPlan(m_dtDialPlanMain, TAPRO_STATION, True)
                            TAPRO_KEYS_DIFFER = m.Groups(Utility.SwitchReportFields.HiPath.ConfiguredSet.OPTIONS.ToString).Value
                            ' Blank option text adds and changes nothing.
                            If Trim(TAPRO_KEYS_DIFFER) <> "" Then
                                AddButtonFeaturesToDatatable(TAPRO_STATION, TAPRO_KEYS_DIFFER)
                            End If
                        ElseIf Regex.IsMatch(line, TAPRO_STATION_RangePattern) Then
                            m = Regex.Match(line, TAPRO_STATION_RangePattern)
                            TAPRO_STATION = m.Groups(Utility.SwitchReportFields.HiPath.ConfiguredSet.TAPRO_STATION.ToString).Value
                            TAPRO_KEYS_DIFFER = m.Groups(Utility.SwitchReportFields.HiPath.ConfiguredSet.OPTIONS.ToString).Value
                            Dim dashPos As Integer = InStr(TAPRO_STATION, "-")
                            ' CInt drops leading zeros before conversion: "0100-0102" gives 100
                            ' and 102, which are converted and turned back into Integers, and the
                            ' loop then adds one station per number from the first to the second
                            ' inclusive, so stations 100, 101 and 102 if the plan leaves them
                            ' unchanged. Converted endpoints must be numeric and fit an Integer.
                            Dim stationFrom As Integer = CInt(Trim(Left(TAPRO_STATION, dashPos - 1)))
                            Dim stationTo As Integer = CInt(Trim(Mid(TAPRO_STATION, dashPos + 1)))
                            stationFrom = CInt(m_clsSwitchSync.ConvertedDialPlan(m_dtDialPlanMain, CStr(stationFrom), True))
                            stationTo = CInt(m_clsSwitchSync.ConvertedDialPlan(m_dtDialPlanMain, CStr(stationTo), True))
                            If Trim(TAPRO_KEYS_DIFFER) <> "" Then
                                ' A range whose start is above its end adds nothing.
                                Do Until stationFrom > stationTo
                                    AddButtonFeaturesToDatatable(CStr(stationFrom), TAPRO_KEYS_DIFFER)
                                    stationFrom += 1
                                Loop
                            End If
                        End If
                    Else
                        ' A key line holds a station of up to ten digits and a key number of one
                        ' or two digits, each between pipes, followed by more text up to a last
                        ' pipe.
                        Dim KCSU_STATION_Pattern As String = "\s+\|\s+(?<KCSU_STATION>[\d]{1,10})\s+\|\s+(?<KCSU_KYNO>[\d]{1,2})\s+\|[\s\S]+\|"
                        Dim KCSU_STATION As String = "" 'KCSU_STATION is the new STATION number
                        Dim KCSU_KYNO As String = "" 'KCSY_KYNO is the new button number  
                        Dim m As Match
                        If Regex.IsMatch(line, KCSU_STATION_Pattern) Then
                            m = Regex.Match(line, KCSU_STATION_Pattern)
                            KCSU_STATION = m.Groups(Utility.SwitchReportFields.HiPath.ConfiguredSet.KCSU_STATION.ToString).Value
                            KCSU_STATION = m_clsSwitchSync.ConvertedDialPlan(m_dtDialPlanMain, KCSU_STATION, True)
                            KCSU_KYNO = m.Groups(Utility.SwitchReportFields.HiPath.ConfiguredSet.KCSU_KYNO.ToString).Value
                            ' The key number goes first and the station second.
                            AddButtonNumbersToDatatable(KCSU_KYNO, KCSU_STATION)
                        End If
                    End If

                End If


            Catch ex As Exception
                Throw New ApplicationException("Failed to parse out additional data for TAPRO KCSU reports: " & line, ex)
            End Try

        End Sub
        ''' <summary>
        ''' Finds rows whose SDT_PEN equals setNumber and copies the first match's set type,
        ''' KEY_ASSIGNED_DNO (into mainPEN), feature key map and the six COS/COR values into the
        ''' ByRef outputs. With no match the outputs and isPrimary keep what the caller passed. With
        ''' isPrimary True the first match's KCSU_KYNO decides: 0 means it is still an unkeyed main
        ''' row, so the given key number is stamped onto it and isPrimary stays True; any other
        ''' number sets isPrimary False.
        ''' </summary>
        Private Sub GetMainSetDataFromDatatable(ByVal setNumber As String, ByRef mainSetType As String, ByRef mainPEN As String, ByRef mainFKM As String, ByRef mainCOS As String, ByRef mainCOR As String, ByRef mainCOSVoice As String, ByRef mainCORVoice As String, ByRef mainCOSData As String, ByRef mainCORData As String, Optional ByRef isPrimary As Boolean = False, Optional ByRef KCSU_KYNO As String = "")

            Try
                ' setNumber is placed inside single quotes in the filter, so the comparison is
                ' against the string value of the column.
                Dim theMainData() As DataRow = m_dtReportData.Select(Utility.SwitchReportFields.HiPath.ConfiguredSet.SDT_PEN.ToString & " = '" & setNumber & "'")
                If theMainData.Length > 0 Then
                    mainSetType = theMainData(0).Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.SDT_TYPE_OF_SET.ToString)
                    mainPEN = IsItDBNull.GetString(theMainData(0).Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.KEY_ASSIGNED_DNO.ToString), False)
                    mainFKM = IsItDBNull.GetString(theMainData(0).Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.FeatureKeyMapping.ToString), False)
                    mainCOS = IsItDBNull.GetString(theMainData(0).Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.COS.ToString), False)
                    mainCOR = IsItDBNull.GetString(theMainData(0).Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.COR.ToString), False)
                    mainCOSVoice = IsItDBNull.GetString(theMainData(0).Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.COSVOICE.ToString), False)
                    mainCORVoice = IsItDBNull.GetString(theMainData(0).Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.CORVOICE.ToString), False)
                    mainCOSData = IsItDBNull.GetString(theMainData(0).Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.COSDATA.ToString), False)
                    mainCORData = IsItDBNull.GetString(theMainData(0).Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.CORDATA.ToString), False)
                    If isPrimary Then
                        Dim button As Integer = IsItDBNull.GetInt32(theMainData(0).Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.KCSU_KYNO.ToString))
                        If button = 0 Then

                            ' Before stamping, a row of the same set already holding this key
                            ' number, such as one built from the feature key map, is removed so
                            ' the key is not listed twice.
                            Dim theRemoveData() As DataRow = m_dtReportData.Select(Utility.SwitchReportFields.HiPath.ConfiguredSet.SDT_PEN.ToString & " = '" & setNumber & "' AND " & Utility.SwitchReportFields.HiPath.ConfiguredSet.KCSU_KYNO.ToString & " = '" & KCSU_KYNO & "'")
                            If theRemoveData.Length > 0 Then
                                m_dtReportData.Rows.Remove(theRemoveData(0))
                            End If
                            theMainData(0).Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.KCSU_KYNO.ToString) = KCSU_KYNO
                            isPrimary = True
                        Else
                            isPrimary = False
                        End If
                    End If

                End If
            Catch ex As Exception
                Throw New ApplicationException("Failed to get Main Set data from existing datatable: " & setNumber, ex)
            End Try
        End Sub
        ''' <summary>
        ''' Reads the set's main data with isPrimary False, so nothing is stamped or removed, then
        ''' walks the option text as "key feature" pairs. A key already present on a row of this
        ''' station has its OPTIONS replaced; otherwise a new key row is built from the main data.
        ''' </summary>
        Private Sub AddButtonFeaturesToDatatable(ByVal TAPRO_STATION As String, ByVal TAPRO_KEYS_DIFFER As String)
            Dim mainSetType As String = ""
            Dim mainPEN As String = ""
            Dim mainFKM As String = ""
            Dim mainCOS As String = ""
            Dim mainCOR As String = ""
            Dim mainCOSVoice As String = ""
            Dim mainCORVoice As String = ""
            Dim mainCOSData As String = ""
            Dim mainCORData As String = ""
            Dim setNumber As String = TAPRO_STATION
            Dim buttonNum As String
            Dim buttonFeature As String
            Dim allDatasets() As String
            Dim iUbound As Integer


            Dim isPrimary As Boolean = False
            Dim KCSU_KYNO As String = ""

            GetMainSetDataFromDatatable(setNumber, mainSetType, mainPEN, mainFKM, mainCOS, mainCOR, mainCOSVoice, mainCORVoice, mainCOSData, mainCORData, isPrimary, KCSU_KYNO)

            ' Worked example: "1 F1  2 F2" splits into "1", "F1", "", "2" and "F2"; the pairs read
            ' are (1, F1) and (2, F2), the empty entry being skipped by the inner loop. An odd
            ' number of entries, or a double space inside a pair, runs the index past the array
            ' and the error is wrapped by the caller.
            allDatasets = Split(Trim(TAPRO_KEYS_DIFFER), " ")
            Do Until iUbound = UBound(allDatasets) + 1
                buttonNum = allDatasets(iUbound)
                buttonFeature = allDatasets(iUbound + 1)
                ' The comparison is case-insensitive, and a vacant key is stored with an empty
                ' feature.
                If UCase(buttonFeature) = "VACANT" Then buttonFeature = ""
                If buttonNum <> "" Then
                    If Not AddButtonFeaturesToDatatable_CheckExisting(TAPRO_STATION, buttonNum, buttonFeature) Then

                        BuildButtonFeatureRows(TAPRO_STATION, mainSetType, mainPEN, mainFKM, buttonNum, buttonFeature)
                    End If

                End If
                ' Steps past the pair and then over empty entries from repeated spaces, stopping
                ' exactly at the end of the array so the outer test ends the loop.
                iUbound += 2
                Do
                    If iUbound = UBound(allDatasets) + 1 Then Exit Do
                    If allDatasets(iUbound) <> "" Then Exit Do
                    iUbound += 1
                Loop
            Loop
        End Sub

        ''' <summary>
        ''' Looks for a row of this station that already holds the key number; if one exists its
        ''' OPTIONS is overwritten, with an empty string for a vacant key, and True tells the caller
        ''' not to add a row.
        ''' </summary>
        Private Function AddButtonFeaturesToDatatable_CheckExisting(ByVal TAPRO_STATION As String, ByVal buttonNum As String, ByVal buttonFeature As String) As Boolean
            Dim theMainData() As DataRow
            Dim FieldName As String = Utility.SwitchReportFields.HiPath.ConfiguredSet.KCSU_KYNO.ToString & " = '" & buttonNum & "'"

            Try
                theMainData = m_dtReportData.Select(Utility.SwitchReportFields.HiPath.ConfiguredSet.SDT_PEN.ToString & " = '" & TAPRO_STATION & "' AND " & FieldName)
                If theMainData.Length > 0 Then
                    'add button feature to existing row
                    theMainData(0).Item(Utility.SwitchReportFields.HiPath.ConfiguredSet.OPTIONS.ToString) = buttonFeature
                    Return True

                End If
                Return False
            Catch ex As Exception
                Throw New ApplicationException("Failed to append feature (" & buttonFeature & ") to Station:" & TAPRO_STATION & ", Button Number:" & buttonNum, ex)
            End Try
        End Function
        ''' <summary>
        ''' Adds a key row for a set. Each value goes through UpdateValue as "name=value" text with
        ''' skipMainUpdate, so spaces in values are removed, an empty value leaves the column
        ''' DBNull, a value containing "=" is dropped by KeyValue, and the row is not marked as a
        ''' main row. IsPrimary is left unset.
        ''' </summary>
        Private Sub BuildButtonFeatureRows(ByVal setNumber As String,
                                           ByVal mainSetType As String,
                                           ByVal mainPEN As String,
                                           ByVal mainFKM As String,
                                           ByVal buttonNum As String,
                                           ByVal buttonFeature As String)
            ' The row is detached until every value is written and is then added to the shared
            ' table.
            Dim r As DataRow = m_dtReportData.NewRow
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.SDT_PEN.ToString & "=" & setNumber, r, True)
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.SDT_TYPE_OF_SET.ToString & "=" & mainSetType, r, True)
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.KEY_ASSIGNED_DNO.ToString & "=" & mainPEN, r, True)
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.FeatureKeyMapping.ToString & "=" & mainFKM, r, True)
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.KCSU_KYNO.ToString & "=" & buttonNum, r, True)
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.OPTIONS.ToString & "=" & buttonFeature, r, True)
            m_dtReportData.Rows.Add(r)
        End Sub
        ''' <summary>
        ''' Attaches a KCSU key line to the set named by m_MainNumber. The first key seen for that
        ''' set is merged into its main row by GetMainSetDataFromDatatable; each later key adds a
        ''' non-primary row. When no row matches m_MainNumber, isPrimary stays True and the key line
        ''' adds nothing.
        ''' </summary>
        Private Sub AddButtonNumbersToDatatable(ByVal KCSU_KYNO As String, ByVal KCSU_STATION As String)

            Dim mainSetType As String = ""
            Dim mainPEN As String = ""
            Dim mainFKM As String = ""
            Dim mainCOS As String = ""
            Dim mainCOR As String = ""
            Dim mainCOSVoice As String = ""
            Dim mainCORVoice As String = ""
            Dim mainCOSData As String = ""
            Dim mainCORData As String = ""
            Dim isPrimary As Boolean = True
            GetMainSetDataFromDatatable(m_MainNumber, mainSetType, mainPEN, mainFKM, mainCOS, mainCOR, mainCOSVoice, mainCORVoice, mainCOSData, mainCORData, isPrimary, KCSU_KYNO)

            If Not isPrimary Then
                'the main number does not have the data associated with the keys... so lets see if the button exists in the datatable... if it doesn't exists... we will add it
                BuildButtonDirAssignRows(m_MainNumber, mainSetType, mainPEN, mainFKM, mainCOS, mainCOR, mainCOSVoice, mainCORVoice, mainCOSData, mainCORData, KCSU_KYNO, KCSU_STATION)
            End If


        End Sub

        ''' <summary>
        ''' Adds a row for an extra key of the main set, copying its set type, KEY_ASSIGNED_DNO,
        ''' feature key map and COS/COR values, with the key number, the station on that key and
        ''' IsPrimary "N". Values follow the same UpdateValue rules as in BuildButtonFeatureRows.
        ''' </summary>
        Private Sub BuildButtonDirAssignRows(ByVal setNumber As String,
                                           ByVal mainSetType As String,
                                           ByVal mainPEN As String,
                                           ByVal mainFKM As String,
                                           ByVal cos As String,
                                           ByVal cor As String,
                                           ByVal cosVoice As String,
                                           ByVal corVoice As String,
                                           ByVal cosData As String,
                                           ByVal corData As String,
                                           ByVal buttonNum As String,
                                           ByVal buttonDirNum As String)


            ' skipMainUpdate on every write keeps SDT_PEN from resetting KCSU_KYNO and
            ' KCSU_STATION, which are written explicitly below.
            Dim r As DataRow = m_dtReportData.NewRow
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.SDT_PEN.ToString & "=" & setNumber, r, True)
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.SDT_TYPE_OF_SET.ToString & "=" & mainSetType, r, True)
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.KEY_ASSIGNED_DNO.ToString & "=" & mainPEN, r, True)
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.FeatureKeyMapping.ToString & "=" & mainFKM, r, True)
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.COS.ToString & "=" & cos, r, True)
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.COR.ToString & "=" & cor, r, True)
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.COSVOICE.ToString & "=" & cosVoice, r, True)
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.CORVOICE.ToString & "=" & corVoice, r, True)
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.COSDATA.ToString & "=" & cosData, r, True)
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.CORDATA.ToString & "=" & corData, r, True)

            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.KCSU_KYNO.ToString & "=" & buttonNum, r, True)
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.KCSU_STATION.ToString & "=" & buttonDirNum, r, True)
            ' "N" sets these rows apart from the main row, which carries "Y".
            BuildDataSet_DoBuild_BuildRowValues_UpdateValue(Utility.SwitchReportFields.HiPath.ConfiguredSet.IsPrimary.ToString & "=N", r, True)

            m_dtReportData.Rows.Add(r)
        End Sub

        ''' <summary>
        ''' The number plan is loaded first because destination numbers are converted while parsing.
        ''' </summary>
        Private Function ParseSPEEDReport(ByVal memStream As MemoryStream) As DataTable
            Dim delimiter As String = ""
            Dim records() As String = ParseLines(memStream, delimiter)
            Dim calculator As New SwitchSync
            m_dtDialPlanMain = calculator.GetNumberPlanMainBySwitch_SwitchGUID(m_SwitchGUID)
            Dim reportTable As DataTable = GetSPEEDTable()
            DoSPEEDReport(reportTable, records, delimiter)
            Return reportTable
        End Function
        ''' <summary>
        ''' A list header sets LST and its speed-number range; each entry line after it becomes a
        ''' row stamped with those header values, its destination converted through the number plan.
        ''' Header values persist until the next header, and records matching neither pattern add no
        ''' row.
        ''' </summary>
        Private Sub DoSPEEDReport(ByVal reportTable As DataTable, ByVal records() As String, ByVal delimiter As String)
            Dim LSTnumPattern As String = "LST:\s+(?<LST>[\d]{1,2})\s+SPDNO RANGE:\s+(?<RANGE_BEG>[\d]{2,3})\s+TO\s+(?<RANGE_END>[\d]{2,3})"
            ' An entry needs a speed number of two or three digits, a destination of up to 22
            ' digits, a supplementary group of up to 21 digits and a name; the name takes up to 50
            ' of the following characters, trailing spaces included.
            Dim STNOPattern As String = "(?<SPDNO>[\d]{2,3})\s+(?<DESTNO>[\d]{1,22})\s+(?<SUPDIAL>[\d]{1,21})\s+(?<NAME>[\S\s]{1,50})"
            Dim m As Match
            Dim LST As String = ""
            Dim RANGE_BEG As String = ""
            Dim RANGE_END As String = ""
            Dim DESTNO As String = ""
            For i As Integer = 0 To records.Length - 1
                Dim line() As String = Regex.Split(records(i), delimiter)
                Dim r As DataRow = reportTable.NewRow
                For j As Integer = 0 To line.Length - 1
                    ' The header test comes first, so a header line never becomes an entry row.
                    If Regex.IsMatch(line(j), LSTnumPattern) Then
                        m = Regex.Match(line(j), LSTnumPattern)
                        LST = m.Groups(Utility.SwitchReportFields.HiPath.SwitchSpeedDial.LST.ToString).Value
                        RANGE_BEG = m.Groups(Utility.SwitchReportFields.HiPath.SwitchSpeedDial.RANGE_BEG.ToString).Value
                        RANGE_END = m.Groups(Utility.SwitchReportFields.HiPath.SwitchSpeedDial.RANGE_END.ToString).Value
                    ElseIf Regex.IsMatch(line(j), STNOPattern) Then
                        m = Regex.Match(line(j), STNOPattern)
                        DESTNO = m.Groups(Utility.SwitchReportFields.HiPath.SwitchSpeedDial.DESTNO.ToString).Value
                        DESTNO = m_clsSwitchSync.ConvertedDialPlan(m_dtDialPlanMain, DESTNO, True)
                        r.Item(Utility.SwitchReportFields.HiPath.SwitchSpeedDial.LST.ToString) = LST
                        r.Item(Utility.SwitchReportFields.HiPath.SwitchSpeedDial.RANGE_BEG.ToString) = RANGE_BEG
                        r.Item(Utility.SwitchReportFields.HiPath.SwitchSpeedDial.RANGE_END.ToString) = RANGE_END
                        r.Item(Utility.SwitchReportFields.HiPath.SwitchSpeedDial.SPDNO.ToString) = m.Groups(Utility.SwitchReportFields.HiPath.SwitchSpeedDial.SPDNO.ToString).Value
                        r.Item(Utility.SwitchReportFields.HiPath.SwitchSpeedDial.DESTNO.ToString) = DESTNO
                        r.Item(Utility.SwitchReportFields.HiPath.SwitchSpeedDial.SUPDIAL.ToString) = m.Groups(Utility.SwitchReportFields.HiPath.SwitchSpeedDial.SUPDIAL.ToString).Value
                        r.Item(Utility.SwitchReportFields.HiPath.SwitchSpeedDial.NAME.ToString) = m.Groups(Utility.SwitchReportFields.HiPath.SwitchSpeedDial.NAME.ToString).Value
                    End If
                Next
                ' Only records that matched an entry line have SPDNO set; the rest are dropped.
                If r.Item(Utility.SwitchReportFields.HiPath.SwitchSpeedDial.SPDNO.ToString) Is System.DBNull.Value Then Continue For
                reportTable.Rows.Add(r)
            Next

        End Sub
        ''' <summary>
        ''' Columns are named after the SwitchSpeedDial members and hold strings.
        ''' </summary>
        Private Function GetSPEEDTable() As DataTable
            Dim dt As New DataTable
            Dim names As String() = [Enum].GetNames(GetType(Utility.SwitchReportFields.HiPath.SwitchSpeedDial))
            For Each name As String In names
                dt.Columns.Add(name)
            Next
            Return dt
        End Function

        ''' <summary>
        ''' The number plan is loaded first because member stations are converted while parsing.
        ''' </summary>
        Private Function ParseSwitchHUNTReport(ByVal memStream As MemoryStream) As DataTable
            Dim delimiter As String = ""
            Dim records() As String = ParseLines(memStream, delimiter)
            Dim calculator As New SwitchSync
            m_dtDialPlanMain = calculator.GetNumberPlanMainBySwitch_SwitchGUID(m_SwitchGUID)
            Dim reportTable As DataTable = GetSwitchHUNTTable()
            DoSwitchHUNTReport(reportTable, records, delimiter)
            Return reportTable
        End Function
        ''' <summary>
        ''' A line holding the group code and the word STNO sets CD; member lines with one station
        ''' add one row and lines with two comma-separated stations add two, each with the current
        ''' CD and the station converted through the number plan.
        ''' </summary>
        Private Sub DoSwitchHUNTReport(ByVal reportTable As DataTable, ByVal records() As String, ByVal delimiter As String)
            Dim CDPattern As String = "\s*\|(?<CD>[\S]{1,6})\s*\|[\S\s]*STNO"
            ' Member lines start with five pipes: the first two gaps hold one or more blanks and
            ' the next two exactly one blank, followed by the station of up to six digits.
            Dim STNOPattern1 As String = "\s*\|\s+\|\s+\|\s{1}\|\s{1}\|\s+(?<STNO1>[\d]{1,6})\s+\|"
            Dim STNOPattern2 As String = "\s*\|\s+\|\s+\|\s{1}\|\s{1}\|\s+(?<STNO1>[\d]{1,6}),\s+(?<STNO2>[\d]{1,6})\s+\|"
            Dim m As Match
            Dim CD As String = ""
            Dim STNO1 As String = ""
            Dim STNO2 As String = ""
            For i As Integer = 0 To records.Length - 1
                Dim line() As String = Regex.Split(records(i), delimiter)
                Dim r As DataRow = reportTable.NewRow
                For j As Integer = 0 To line.Length - 1
                    If Regex.IsMatch(line(j), CDPattern) Then
                        m = Regex.Match(line(j), CDPattern)
                        CD = m.Groups(Utility.SwitchReportFields.HiPath.SwitchHuntGroup.CD.ToString).Value
                    ElseIf Regex.IsMatch(line(j), STNOPattern1) Then
                        m = Regex.Match(line(j), STNOPattern1)
                        STNO1 = m.Groups(Utility.SwitchReportFields.HiPath.SwitchHuntGroup.STNO1.ToString).Value
                        STNO1 = m_clsSwitchSync.ConvertedDialPlan(m_dtDialPlanMain, STNO1, True)
                        r.Item(Utility.SwitchReportFields.HiPath.SwitchHuntGroup.CD.ToString) = CD
                        r.Item(Utility.SwitchReportFields.HiPath.SwitchHuntGroup.STNO.ToString) = STNO1
                    ElseIf Regex.IsMatch(line(j), STNOPattern2) Then
                        m = Regex.Match(line(j), STNOPattern2)
                        STNO1 = m.Groups(Utility.SwitchReportFields.HiPath.SwitchHuntGroup.STNO1.ToString).Value
                        STNO1 = m_clsSwitchSync.ConvertedDialPlan(m_dtDialPlanMain, STNO1, True)
                        STNO2 = m.Groups(Utility.SwitchReportFields.HiPath.SwitchHuntGroup.STNO2.ToString).Value
                        STNO2 = m_clsSwitchSync.ConvertedDialPlan(m_dtDialPlanMain, STNO2, True)
                        r.Item(Utility.SwitchReportFields.HiPath.SwitchHuntGroup.CD.ToString) = CD
                        r.Item(Utility.SwitchReportFields.HiPath.SwitchHuntGroup.STNO.ToString) = STNO1
                        ' The first station's row is added at once and a fresh row takes the
                        ' second, which the end-of-record check then adds.
                        reportTable.Rows.Add(r)
                        r = reportTable.NewRow
                        r.Item(Utility.SwitchReportFields.HiPath.SwitchHuntGroup.CD.ToString) = CD
                        r.Item(Utility.SwitchReportFields.HiPath.SwitchHuntGroup.STNO.ToString) = STNO2
                    End If
                Next
                ' A record that matched no member line leaves STNO as DBNull and adds nothing.
                If r.Item(Utility.SwitchReportFields.HiPath.SwitchHuntGroup.STNO.ToString) Is System.DBNull.Value Then Continue For
                reportTable.Rows.Add(r)
            Next

        End Sub
        ''' <summary>
        ''' Columns are named after the SwitchHuntGroup members and hold strings.
        ''' </summary>
        Private Function GetSwitchHUNTTable() As DataTable
            Dim dt As New DataTable
            Dim names As String() = [Enum].GetNames(GetType(Utility.SwitchReportFields.HiPath.SwitchHuntGroup))
            For Each name As String In names
                dt.Columns.Add(name)
            Next
            Return dt
        End Function

        ''' <summary>
        ''' The number plan is loaded first because codes are converted while parsing.
        ''' </summary>
        Private Function ParseDIALPLANLISTINGReport(ByVal memStream As MemoryStream) As DataTable
            Dim delimiter As String = ""
            Dim records() As String = ParseLines(memStream, delimiter)
            Dim calculator As New SwitchSync
            m_dtDialPlanMain = calculator.GetNumberPlanMainBySwitch_SwitchGUID(m_SwitchGUID)
            Dim reportTable As DataTable = GetDIALPLANLISTINGTable()
            DoDIALPLANLISTINGReport(reportTable, records, delimiter)
            Return reportTable
        End Function
        ''' <summary>
        ''' Each single-code line adds a row at once through AddDIALPLANLISTINGRow; a range line
        ''' adds one row per code from its start to its end inclusive. Codes that are not exactly
        ''' six digits are skipped.
        ''' </summary>
        Private Sub DoDIALPLANLISTINGReport(ByVal reportTable As DataTable, ByVal records() As String, ByVal delimiter As String)
            ' The call-progress field must be exactly 28 characters between its pipes and the
            ' reserved field a single character surrounded by blanks.
            Dim DialPlanListingSinglePattern As String = "\|\s{1}(?<CODE_1>[\d]{1,6})\s+\|(?<CALL_PROGRESS>[\s\S]{28})\|\s+(?<DIGIT_ANALYSIS>[\S]{1,8})\s+\|\s+(?<RESERVED_CONVERT>[\s\S]{1})\s+\|"
            Dim DialPlanListingRangePattern As String = "\|\s{1}(?<CODE_1>[\d]{1,6})\s+\-\s{1}(?<CODE_2>[\d]{1,6})\s+\|(?<CALL_PROGRESS>[\s\S]{28})\|\s+(?<DIGIT_ANALYSIS>[\S]{1,8})\s+\|\s+(?<RESERVED_CONVERT>[\s\S]{1})\s+\|"
            Dim m As Match
            Dim CODE_1 As String = ""
            Dim CODE_2 As Long
            Dim CODE_2_int As Long
            Dim CALL_PROGRESS As String = ""
            Dim DIGIT_ANALYSIS As String = ""
            Dim RESERVED_CONVERT As String = ""
            Dim CODE_1_2 As String = ""
            Dim CODE_2_2 As String = ""
            For i As Integer = 0 To records.Length - 1
                Dim line() As String = Regex.Split(records(i), delimiter)
                Dim r As DataRow = reportTable.NewRow
                For j As Integer = 0 To line.Length - 1
                    If Regex.IsMatch(line(j), DialPlanListingSinglePattern) Then
                        m = Regex.Match(line(j), DialPlanListingSinglePattern)
                        CODE_1 = m.Groups(Utility.SwitchReportFields.HiPath.DialPlanListing.CODE.ToString & "_1").Value
                        ' Continue For moves on within the inner loop, which normally ends this
                        ' record.
                        If CODE_1.Length <> 6 Then Continue For
                        CODE_1 = m_clsSwitchSync.ConvertedDialPlan(m_dtDialPlanMain, CODE_1, True)
                        CALL_PROGRESS = m.Groups(Utility.SwitchReportFields.HiPath.DialPlanListing.CALL_PROGRESS.ToString).Value
                        DIGIT_ANALYSIS = m.Groups(Utility.SwitchReportFields.HiPath.DialPlanListing.DIGIT_ANALYSIS.ToString).Value
                        RESERVED_CONVERT = m.Groups(Utility.SwitchReportFields.HiPath.DialPlanListing.RESERVED_CONVERT.ToString).Value
                        AddDIALPLANLISTINGRow(reportTable, CODE_1, CALL_PROGRESS, DIGIT_ANALYSIS, RESERVED_CONVERT)
                    ElseIf Regex.IsMatch(line(j), DialPlanListingRangePattern) Then
                        m = Regex.Match(line(j), DialPlanListingRangePattern)
                        CODE_1_2 = m.Groups(Utility.SwitchReportFields.HiPath.DialPlanListing.CODE.ToString & "_1").Value
                        CODE_2_2 = m.Groups(Utility.SwitchReportFields.HiPath.DialPlanListing.CODE.ToString & "_2").Value
                        If CODE_1_2.Length <> 6 OrElse CODE_2_2.Length <> 6 Then Continue For
                        CODE_1_2 = m_clsSwitchSync.ConvertedDialPlan(m_dtDialPlanMain, CODE_1_2, True)
                        ' Worked example: "100000 - 100002" gives rows for 100000, 100001 and
                        ' 100002 if the plan leaves the codes unchanged; counting in Long drops
                        ' leading zeros of the converted codes, and a converted code that is not
                        ' numeric makes CType throw.
                        CODE_2 = CType(CODE_1_2, Long)

                        CODE_2_2 = m_clsSwitchSync.ConvertedDialPlan(m_dtDialPlanMain, CODE_2_2, True)
                        CODE_2_int = CType(CODE_2_2, Long)
                        CALL_PROGRESS = m.Groups(Utility.SwitchReportFields.HiPath.DialPlanListing.CALL_PROGRESS.ToString).Value
                        DIGIT_ANALYSIS = m.Groups(Utility.SwitchReportFields.HiPath.DialPlanListing.DIGIT_ANALYSIS.ToString).Value
                        RESERVED_CONVERT = m.Groups(Utility.SwitchReportFields.HiPath.DialPlanListing.RESERVED_CONVERT.ToString).Value
                        ' A range whose start is above its end adds nothing.
                        Do Until CODE_2 > CODE_2_int
                            AddDIALPLANLISTINGRow(reportTable, CStr(CODE_2), CALL_PROGRESS, DIGIT_ANALYSIS, RESERVED_CONVERT)
                            CODE_2 += 1
                        Loop
                    End If
                Next
            Next

        End Sub
        ''' <summary>
        ''' Adds one complete row, so no empty-row check is needed here.
        ''' </summary>
        Private Sub AddDIALPLANLISTINGRow(ByRef reportTable As DataTable, ByVal code As String, ByVal callprogress As String, ByVal digitAnalysis As String, ByVal reservedConvert As String)
            Dim r As DataRow = reportTable.NewRow
            r.Item(Utility.SwitchReportFields.HiPath.DialPlanListing.CODE.ToString) = code
            r.Item(Utility.SwitchReportFields.HiPath.DialPlanListing.CALL_PROGRESS.ToString) = callprogress
            r.Item(Utility.SwitchReportFields.HiPath.DialPlanListing.DIGIT_ANALYSIS.ToString) = digitAnalysis
            r.Item(Utility.SwitchReportFields.HiPath.DialPlanListing.RESERVED_CONVERT.ToString) = reservedConvert
            reportTable.Rows.Add(r)
        End Sub
        ''' <summary>
        ''' Columns are named after the DialPlanListing members and hold strings.
        ''' </summary>
        Private Function GetDIALPLANLISTINGTable() As DataTable
            Dim dt As New DataTable
            Dim names As String() = [Enum].GetNames(GetType(Utility.SwitchReportFields.HiPath.DialPlanListing))
            For Each name As String In names
                dt.Columns.Add(name)
            Next
            Return dt
        End Function

        ''' <summary>
        ''' Reads a call pickup listing into CallPickUp columns; subscriber numbers are not
        ''' converted through the number plan.
        ''' </summary>
        Private Function ParseCALLPICKUPReport(ByVal memStream As MemoryStream) As DataTable
            Dim delimiter As String = ""
            Dim records() As String = ParseLines(memStream, delimiter)
            Dim reportTable As DataTable = GetCALLPICKUPTable()
            DoCALLPICKUPReport(reportTable, records, delimiter)
            Return reportTable
        End Function
        ''' <summary>
        ''' Header lines set the group number, team number, NW-RESERVED value, A-party display,
        ''' notification ring, second-call pickup and signaling mode; each subscriber entry, on the
        ''' SUBSCRIBERS line or a continuation line, adds one row per subscriber with the current
        ''' header values. Header values are never cleared, so a group without one of those lines
        ''' inherits the previous group's value.
        ''' </summary>
        Private Sub DoCALLPICKUPReport(ByVal reportTable As DataTable, ByVal records() As String, ByVal delimiter As String)
            Dim GRPNOandTEAM_NUMBERPattern As String = "GROUP NO.:\s+(?<GROUP_NO>[\d]{1,4})\s+TEAM NUMBER:\s+(?<TEAM_NUMBER>[\s\S]{1,3})\|"
            Dim NW_RESERVEDPattern As String = "NW-RESERVED:\s+(?<NW_RESERVED>[\s\S]{1,3})\s+\|"
            Dim A_PARTY_NO_DISPPattern As String = "A-PARTY NO.DISPLAY:\s+(?<A_PARTY_NO_DISP>[\s\S]{1,3})\s+NOTIFICATION RING:\s+(?<NOTIFICATION_RING>[\s\S]{1,3})\s+\|"
            Dim PU_SECOND_CALLPattern As String = "PU SECOND CALL:\s+(?<PU_SECOND_CALL>[\s\S]{1,3})\s+SIGNALING MODE:\s+(?<SIGNALING_MODE>[\s\S]{1,3})\s+\|"
            Dim SUBSCRIBERSPattern As String = "SUBSCRIBERS:\s+(?<SUBSCRIBERS>[\d]{3,6})\s+\|"
            ' A range "a - b" on the labelled line; continuation lines use the two patterns below,
            ' with a leading pipe in place of the label.
            Dim SUBSCRIBERSRealPattern As String = "SUBSCRIBERS:\s+(?<SUB1>[\d]{3,6})\s+\-\s+(?<SUB2>[\d]{3,6})\s+\|"
            Dim SUBSCRIBER2ndLinePattern As String = "\|\s+(?<SUBSCRIBERS>[\d]{3,6})\s+\|"
            Dim SUBSCRIBERSReal2ndLinePattern As String = "\|\s+(?<SUB1>[\d]{3,6})\s+\-\s+(?<SUB2>[\d]{3,6})\s+\|"
            Dim m As Match
            Dim GROUP_NO As String = ""
            Dim TEAM_NUMBER As String = ""
            Dim NW_RESERVED As String = ""
            Dim A_PARTY_NO_DISP As String = ""
            Dim NOTIFICATION_RING As String = ""
            Dim PU_SECOND_CALL As String = ""
            Dim SIGNALING_MODE As String = ""
            Dim SUBSCRIBER As String = ""
            Dim SUB1 As Integer
            Dim SUB2 As Integer
            For i As Integer = 0 To records.Length - 1
                Dim line() As String = Regex.Split(records(i), delimiter)
                Dim r As DataRow = reportTable.NewRow
                For j As Integer = 0 To line.Length - 1
                    If Regex.IsMatch(line(j), GRPNOandTEAM_NUMBERPattern) Then
                        m = Regex.Match(line(j), GRPNOandTEAM_NUMBERPattern)
                        GROUP_NO = m.Groups(Utility.SwitchReportFields.HiPath.CallPickUp.GROUP_NO.ToString).Value
                        TEAM_NUMBER = m.Groups(Utility.SwitchReportFields.HiPath.CallPickUp.TEAM_NUMBER.ToString).Value
                    ElseIf Regex.IsMatch(line(j), NW_RESERVEDPattern) Then
                        m = Regex.Match(line(j), NW_RESERVEDPattern)
                        NW_RESERVED = m.Groups(Utility.SwitchReportFields.HiPath.CallPickUp.NW_RESERVED.ToString).Value
                    ElseIf Regex.IsMatch(line(j), A_PARTY_NO_DISPPattern) Then
                        m = Regex.Match(line(j), A_PARTY_NO_DISPPattern)
                        A_PARTY_NO_DISP = m.Groups(Utility.SwitchReportFields.HiPath.CallPickUp.A_PARTY_NO_DISP.ToString).Value
                        NOTIFICATION_RING = m.Groups(Utility.SwitchReportFields.HiPath.CallPickUp.NOTIFICATION_RING.ToString).Value
                    ElseIf Regex.IsMatch(line(j), PU_SECOND_CALLPattern) Then
                        m = Regex.Match(line(j), PU_SECOND_CALLPattern)
                        PU_SECOND_CALL = m.Groups(Utility.SwitchReportFields.HiPath.CallPickUp.PU_SECOND_CALL.ToString).Value
                        SIGNALING_MODE = m.Groups(Utility.SwitchReportFields.HiPath.CallPickUp.SIGNALING_MODE.ToString).Value
                    ElseIf Regex.IsMatch(line(j), SUBSCRIBERSPattern) Then
                        m = Regex.Match(line(j), SUBSCRIBERSPattern)
                        SUBSCRIBER = m.Groups(Utility.SwitchReportFields.HiPath.CallPickUp.SUBSCRIBERS.ToString).Value
                        AddCALLPICKUPRow(reportTable, GROUP_NO, TEAM_NUMBER, NW_RESERVED, A_PARTY_NO_DISP, NOTIFICATION_RING, PU_SECOND_CALL, SIGNALING_MODE, SUBSCRIBER)
                    ElseIf Regex.IsMatch(line(j), SUBSCRIBERSRealPattern) Then
                        m = Regex.Match(line(j), SUBSCRIBERSRealPattern)
                        SUB1 = CType(m.Groups("SUB1").Value, Integer)
                        SUB2 = CType(m.Groups("SUB2").Value, Integer)
                        ' Worked example: "SUBSCRIBERS: 3100 - 3102 |" adds rows for 3100, 3101
                        ' and 3102; counting in Integer drops leading zeros, and a reversed range
                        ' adds nothing.
                        Do Until SUB1 > SUB2
                            AddCALLPICKUPRow(reportTable, GROUP_NO, TEAM_NUMBER, NW_RESERVED, A_PARTY_NO_DISP, NOTIFICATION_RING, PU_SECOND_CALL, SIGNALING_MODE, CStr(SUB1))
                            SUB1 += 1
                        Loop
                    ElseIf Regex.IsMatch(line(j), SUBSCRIBER2ndLinePattern) Then
                        m = Regex.Match(line(j), SUBSCRIBER2ndLinePattern)
                        SUBSCRIBER = m.Groups(Utility.SwitchReportFields.HiPath.CallPickUp.SUBSCRIBERS.ToString).Value
                        AddCALLPICKUPRow(reportTable, GROUP_NO, TEAM_NUMBER, NW_RESERVED, A_PARTY_NO_DISP, NOTIFICATION_RING, PU_SECOND_CALL, SIGNALING_MODE, SUBSCRIBER)
                    ElseIf Regex.IsMatch(line(j), SUBSCRIBERSReal2ndLinePattern) Then
                        m = Regex.Match(line(j), SUBSCRIBERSReal2ndLinePattern)
                        SUB1 = CType(m.Groups("SUB1").Value, Integer)
                        SUB2 = CType(m.Groups("SUB2").Value, Integer)
                        Do Until SUB1 > SUB2
                            AddCALLPICKUPRow(reportTable, GROUP_NO, TEAM_NUMBER, NW_RESERVED, A_PARTY_NO_DISP, NOTIFICATION_RING, PU_SECOND_CALL, SIGNALING_MODE, CStr(SUB1))
                            SUB1 += 1
                        Loop
                    End If
                Next
            Next

        End Sub
        ''' <summary>
        ''' Adds one complete row per subscriber with the header values current at that point.
        ''' </summary>
        Private Sub AddCALLPICKUPRow(ByRef reportTable As DataTable, ByVal grpNo As String, ByVal teamNum As String, ByVal nwReserved As String, ByVal aParty As String, ByVal notifRing As String, ByVal puSecCall As String, ByVal sigMode As String, ByVal subscriber As String)
            Dim r As DataRow = reportTable.NewRow
            r.Item(Utility.SwitchReportFields.HiPath.CallPickUp.GROUP_NO.ToString) = grpNo
            r.Item(Utility.SwitchReportFields.HiPath.CallPickUp.TEAM_NUMBER.ToString) = teamNum
            r.Item(Utility.SwitchReportFields.HiPath.CallPickUp.NW_RESERVED.ToString) = nwReserved
            r.Item(Utility.SwitchReportFields.HiPath.CallPickUp.A_PARTY_NO_DISP.ToString) = aParty
            r.Item(Utility.SwitchReportFields.HiPath.CallPickUp.NOTIFICATION_RING.ToString) = notifRing
            r.Item(Utility.SwitchReportFields.HiPath.CallPickUp.PU_SECOND_CALL.ToString) = puSecCall
            r.Item(Utility.SwitchReportFields.HiPath.CallPickUp.SIGNALING_MODE.ToString) = sigMode
            r.Item(Utility.SwitchReportFields.HiPath.CallPickUp.SUBSCRIBERS.ToString) = subscriber
            reportTable.Rows.Add(r)
        End Sub
        ''' <summary>
        ''' Columns are named after the CallPickUp members and hold strings.
        ''' </summary>
        Private Function GetCALLPICKUPTable() As DataTable
            Dim dt As New DataTable
            Dim names As String() = [Enum].GetNames(GetType(Utility.SwitchReportFields.HiPath.CallPickUp))
            For Each name As String In names
                dt.Columns.Add(name)
            Next
            Return dt
        End Function
    End Class
End Namespace
