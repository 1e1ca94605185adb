' Turns raw Avaya terminal-screen captures into DataTables for three sync actions: configured
' sets, port listings and call pickup groups. Parse first strips a fixed four-byte sequence from
' the captured bytes, then hands a MemoryStream to the parser chosen by SyncAction. The set parser
' cuts the text into one piece per listing and splits each piece at every escape character into
' segments that start with a row;column cursor position. It sorts each segment by regex into a
' label, a label with a value, or a bare value, and collects the rows for each station in a list
' whose first row is the primary set; each later key row inherits details from that primary row.
' m_primaySetDataRow and m_isStatusStat carry state across pieces, so a later GENERAL STATUS
' screen can write MAC and NAT addresses back into a primary row that was already added. The port
' and pickup parsers match whole screen lines instead, build their tables from enum names and
' report progress and check for cancellation after every line.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Text
Imports Unique.CAIRS.Common.Schema.Utility

Namespace Helpers.SwitchSync.Parser
    ''' <summary>
    ''' Parse state is kept in instance fields that each Parse call overwrites, so one instance
    ''' handles one parse at a time.
    ''' </summary>
    Public Class Avaya : Inherits Unique.CAIRS.Common.Helpers.SwitchSync.Parser.ReportParserBase
        Public Sub New()
            MyBase.New()
        End Sub

#Region " Private Variables "

        ''' <summary>
        ''' Table that ParseSETReport builds and returns to Parse. It starts with one column per
        ''' ConfiguredSet enum name and gains a column for each new field label found in the
        ''' screens.
        ''' </summary>
        Private m_dtReportData As DataTable
        ''' <summary>
        ''' Maps a station's primary extension joined to its port (for example "4321" and "01A0203"
        ''' give "432101A0203") to the index in m_dtReportData.Rows where that station's rows begin.
        ''' It is filled when a configuration piece is added and read when a status piece supplies
        ''' addresses, and it is reset at the start of each set report.
        ''' </summary>
        Private m_primaySetDataRow As Dictionary(Of String, Integer)
        ''' <summary>
        ''' Becomes True once a GENERAL STATUS heading is seen, after which ProcessSetSyncLine
        ''' treats segments only as status fields. Only BuildDataSet_DoBuild_BuildRowValues resets
        ''' it, so it stays True for every later piece of the same report.
        ''' </summary>
        Private m_isStatusStat As Boolean

        ''' <summary>
        ''' Group number and name from the last pickup header that matched in ParseCPUreport. They
        ''' persist across pieces, so if a header fails the full pattern, its members are written
        ''' with the previous group's values.
        ''' </summary>
        Private currentGroup As String
        Private currentGroupName As String
        ''' <summary>
        ''' Member extension and name from the current member item; hyphens are removed from the
        ''' extension before a row is written.
        ''' </summary>
        Private currentExt As String
        Private currentExtName As String

#End Region

#Region " Static Methods "

#Region " Private Methods "

        ''' <summary>
        ''' Removes every occurrence of the four-byte sequence in aryNoiseDetect by compacting the
        ''' array in place. mnoCount counts the bytes removed so far, and each kept byte moves down
        ''' by that many places. Example: {65, 27, 91, 51, 126, 66} keeps 65 at index 0, counts 4 on
        ''' the sequence's last byte, moves 66 to index 1 and shrinks the array to {65, 66}. With no
        ''' match, the same array is returned unchanged.
        ''' </summary>
        Private Function CleanupAvayaDumpData(ByVal bin As Byte()) As Byte()
            Dim mnoCount As Integer
            Dim aryNoiseDetect As Byte() = New Byte() {27, 91, 51, 126}
            ' Position of the next byte of aryNoiseDetect to match; a partial match carries over
            ' from one byte to the next.
            Dim bindex As Integer

            ' Remove every occurrence of the terminal noise sequence and shift the remaining bytes down
            For i As Integer = 0 To bin.Length - 1
                ' A mismatch partway through a match restarts it, and the current byte is then
                ' tested again against the first byte, so 27, 27, 91, 51, 126 still matches from
                ' the second 27.
                If bindex > 0 AndAlso Not bin(i) = aryNoiseDetect(bindex) Then bindex = 0

                If bin(i) = aryNoiseDetect(bindex) Then
                    bindex += 1
                    ' On the last byte of a full match the count grows by four and Continue For
                    ' skips the copy, which drops this byte. The earlier bytes of the match were
                    ' already copied down, but the next kept byte lands on the first of them and
                    ' the following kept bytes overwrite the rest in turn.
                    If Not bindex < aryNoiseDetect.Length Then
                        mnoCount += aryNoiseDetect.Length
                        bindex = 0
                        Continue For
                    End If
                End If

                ' Shifting starts only after the first full match; before that, every byte is
                ' already in its final place.
                If mnoCount > 0 Then bin(i - mnoCount) = bin(i)
            Next

            ' Lowers the upper bound by the number of bytes removed. ReDim Preserve allocates a
            ' new array, so callers must use the return value.
            If mnoCount > 0 Then ReDim Preserve bin(UBound(bin) - mnoCount)
            Return bin

        End Function

#End Region

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' Entry point. It keeps args in m_args so the parsers can read SyncLogGuid, cleans the
        ''' capture, then dispatches on SyncAction. Only Configured_Sets, Port and Call_Pick_Up are
        ''' handled; any other action throws ApplicationException.
        ''' </summary>
        Public Overrides Function Parse(ByVal args As SwitchReportData) As DataTable
            m_args = args

            ' The cleaned bytes are written back into the caller's report, so after Parse returns,
            ' args.Report.ReportData no longer holds the removed sequence.
            args.Report.ReportData = CleanupAvayaDumpData(args.Report.ReportData)
            Using pMemoryStream As New MemoryStream(args.Report.ReportData)
                Select Case args.SyncAction

                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Configured_Sets
                        Return ParseSETReport(pMemoryStream)
                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Port
                        Return ParseListConfigStatReport(pMemoryStream)
                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Call_Pick_Up
                        Return ParseCPUreport(pMemoryStream)
                    Case Else
                        Throw New ApplicationException(String.Format("The sync action {0} is not implemented for this switch type", args.SyncAction.ToString))
                End Select

            End Using
        End Function

        ''' <summary>
        ''' Builds a station table from the same screen dumps as ProcessSetSyncLine, but with
        ''' simpler rules. Pages are split at the bottom-line Command prompt, each page's rows are
        ''' gathered in btnList and filtered at the end, and parse errors are reported per page
        ''' through OnParserError instead of being thrown. The headings here map to button types 0,
        ''' 1, 6, 8 and 7, and bridged appearances move j past the segments that held the DN.
        ''' </summary>
        Private Function ParseDisplayStationReport(ByVal memStream As IO.MemoryStream) As DataTable
            Dim pReportData As String
            Dim report As DataTable = Nothing

            Using sr As New IO.StreamReader(memStream)
                pReportData = sr.ReadToEnd()
            End Using

            report = New DataTable

            For Each colName As String In System.Enum.GetNames(GetType(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet))
                report.Columns.Add(colName)
            Next

            ' A label alone in its segment: cursor row and column, a label of printable ASCII
            ' other than the colon, then a question mark or colon and exactly one whitespace at
            ' the end.
            Dim regex_row As String = "^\[(?<row>\d{1,2});\d{1,2}H\s*(?<fieldName>[\040-\071\073-\176]+)[?:]\s$"
            ' Matches any segment that starts with a cursor position, so label segments match it
            ' too; the branches below test it last for that reason.
            Dim regex_value As String = "^\[(?<row>\d{1,2});\d{1,2}H\s*(?<value>[\040-\176]+)"
            ' A label and its value in one segment, separated by a question mark or colon and one
            ' whitespace.
            Dim regex_row_field_value As String = "^\[(?<row>\d{1,2});\d{1,2}H\s*(?<fieldName>[\040-\071\073-\176]+)[?:]\s(?<value>[\040-\176]+)$"

            ' Splits at the cursor jump to row 24 column 1, the erase-line code and the Command:
            ' prompt, so each piece holds the screens up to one prompt.
            Dim reportPages As String() = Regex.Split(pReportData, "\[24;1H" & ChrW(27) & "\[KCommand:")

            For i As Integer = 0 To reportPages.Length - 1

                ' Splitting at ESC leaves each segment starting with the rest of a cursor sequence
                ' such as [7;1H, followed by the text drawn at that position.
                Dim reportLines As String() = Regex.Split(reportPages(i), ChrW(27))
                ' Per-page state: lastInsertedField gives bare values their column, btnType is the
                ' number written to KEY_TYPE for keys under the current heading, and btnList holds
                ' the page's rows with the primary row first.
                Dim lastInsertedField As String = ""
                Dim btnType As Integer = 0
                Dim btnList As New List(Of DataRow)
                Dim btnRow As DataRow = Nothing
                Dim changedRow As Boolean
                ' Screen row of the last key label; other labels on that same row are skipped.
                Dim currentRow As Integer = -1
                Dim j As Integer = 0

                Try

                    Dim progInfo As New ParserProgressEventArgs(reportLines.Length - 1, m_args.SyncLogGuid)

                    For j = 0 To reportLines.Length - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(reportLines(j), regex_row) Then
                            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(reportLines(j), regex_row)
                            Dim fieldNameCol As String = m.Groups("fieldName").Value.Trim

                            'get the current row
                            btnRow = GetAssociatedButton(reportLines(j), fieldNameCol, btnType, btnList, lastInsertedField, report)

                            'Is key field
                            Dim b As Integer
                            ' A numeric label followed by a colon, such as "3:", is a button key.
                            ' Any key other than key 0 under type 0 becomes a new row that
                            ' inherits port, type, name and coverage paths from the primary row
                            ' and joins btnList.
                            If reportLines(j).Contains(":") AndAlso Integer.TryParse(fieldNameCol, b) Then
                                If b <> 0 OrElse btnType <> 0 Then
                                    FillRowWithValuesFromPrimary(btnList(0), btnRow)
                                    changedRow = True
                                End If

                                btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.KEY.ToString) = b
                                btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.KEY_TYPE.ToString) = btnType
                                ' KEY replaces the numeric label as the column name, so all key
                                ' numbers share one column and the values that follow know they
                                ' belong to a key.
                                fieldNameCol = Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.KEY.ToString
                                currentRow = Integer.Parse(m.Groups("row").Value.Trim)
                            ElseIf btnList.Count = 0 Then
                                ' The first label on a page starts the primary row, with key 0 and
                                ' type 0; it becomes the first element of btnList.
                                btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.KEY.ToString) = 0
                                btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.KEY_TYPE.ToString) = 0
                                changedRow = True
                            ElseIf currentRow <> -1 AndAlso currentRow = Integer.Parse(m.Groups("row").Value.Trim) Then
                                ' Labels drawn on the same screen row as the current key belong to
                                ' that key's line and do not become columns.
                                Continue For
                            End If

                            ' New labels become columns as they appear; the Contains check keeps a
                            ' repeated label from adding a duplicate column.
                            If Not report.Columns.Contains(fieldNameCol) Then
                                report.Columns.Add(fieldNameCol)
                            End If

                            ' Bare values that follow are written under this label.
                            lastInsertedField = fieldNameCol

                        ElseIf System.Text.RegularExpressions.Regex.IsMatch(reportLines(j), regex_row_field_value) Then
                            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(reportLines(j), regex_row_field_value)
                            Dim fieldNameCol As String = m.Groups("fieldName").Value.Trim
                            Dim fieldValue As String = m.Groups("value").Value.Trim

                            If Not report.Columns.Contains(fieldNameCol) Then
                                report.Columns.Add(fieldNameCol)
                            End If

                            ' The row is chosen the same way as for labels, so a label with a
                            ' value goes on the primary row unless the previous label was KEY.
                            btnRow = GetAssociatedButton(reportLines(j), fieldNameCol, btnType, btnList, lastInsertedField, report)
                            btnRow(fieldNameCol) = fieldValue

                        ElseIf System.Text.RegularExpressions.Regex.IsMatch(reportLines(j), regex_value) Then
                            ' With lastInsertedField as both field and last field, the row is the
                            ' newest one in btnList after a KEY label and the primary row
                            ' otherwise. If the list is still empty, it is a new row that is not
                            ' kept.
                            btnRow = GetAssociatedButton(reportLines(j), lastInsertedField, btnType, btnList, lastInsertedField, report)

                            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(reportLines(j), regex_value)
                            Dim fieldValue As String = m.Groups("value").Value.Trim
                            ' Section headings carry no value; the button headings set the type
                            ' number written to later keys.
                            Select Case fieldValue
                                Case "STATION", "STATION OPTIONS", "FEATURE OPTIONS", "SITE DATA", "ABBREVIATED DIALING", "HOT LINE DESTINATION"
                                    Continue For

                                Case "BUTTON ASSIGNMENTS"
                                    btnType = 0
                                    Continue For

                                Case "SOFTKEY BUTTON ASSIGNMENTS"
                                    btnType = 1
                                    Continue For

                                Case "EXPANSION MODULE BUTTON ASSIGNMENTS"
                                    btnType = 6
                                    Continue For

                                Case "DISPLAY BUTTON ASSIGNMENTS"
                                    btnType = 8
                                    Continue For

                                Case "FEATURE BUTTON ASSIGNMENTS"
                                    btnType = 7
                                    Continue For

                                Case Else
                                    ' A bare value that comes before any label has no column and
                                    ' is dropped.
                                    If String.IsNullOrEmpty(lastInsertedField) Then Continue For

                                    If lastInsertedField = "KEY" Then
                                        Dim d As Integer
                                        ' A numeric value after a key is the extension that the
                                        ' button points to.
                                        If Integer.TryParse(fieldValue, d) Then
                                            btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString) = d
                                        ElseIf fieldValue.Trim = "call-appr" Then
                                            ' call-appr copies the primary row's Extension onto
                                            ' the key row.
                                            btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString) = btnList(0)(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString)
                                        ElseIf fieldValue.Trim = "brdg-appr" Then
                                            ' For brdg-appr the DN is four segments later and only
                                            ' its leading digits are kept. j then skips those
                                            ' segments so they are not read as values.
                                            Dim rgexBrdgAppr As Match = System.Text.RegularExpressions.Regex.Match(reportLines(j + 4).Trim, "\[\d{1,2};\d{1,2}H(?<dn>\d+)")
                                            btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString) = rgexBrdgAppr.Groups("dn").Value

                                            ' Advance j past these 4 lines that are used for this DN
                                            j += 4
                                        ElseIf fieldValue.Trim = "abrdg-appr" Then
                                            ' abrdg-appr works the same way, with the DN two
                                            ' segments later.
                                            Dim rgexBrdgAppr As Match = System.Text.RegularExpressions.Regex.Match(reportLines(j + 2).Trim, "\[\d{1,2};\d{1,2}H(?<dn>\d+)")
                                            btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString) = rgexBrdgAppr.Groups("dn").Value

                                            ' Advance j past these 2 lines that are used for this DN
                                            j += 2
                                        Else
                                            ' Any other value after a key is kept as option text,
                                            ' joined by single spaces; for example, "send-calls"
                                            ' then "1234" gives "send-calls 1234".
                                            If Not report.Columns.Contains("OPTIONS") Then
                                                report.Columns.Add("OPTIONS")
                                            End If

                                            If btnRow("OPTIONS") Is DBNull.Value Then
                                                btnRow("OPTIONS") = fieldValue
                                            Else
                                                btnRow("OPTIONS") = btnRow("OPTIONS").ToString & " " & fieldValue
                                            End If
                                        End If
                                    Else
                                        ' Any other bare value goes into the column of the last
                                        ' label, on the row chosen above.
                                        btnRow(lastInsertedField) = fieldValue
                                    End If
                            End Select
                        End If

                        ' Only rows flagged as new in this iteration are added, so each row enters
                        ' btnList once; rows already in the list are updated in place.
                        If changedRow Then btnList.Add(btnRow)
                        changedRow = False
                        btnRow = Nothing

                        IncrementProgress(progInfo)

                        ' Cancellation returns Nothing instead of a partial table.
                        If CheckShouldCancelSync() Then Return Nothing

                    Next

                    If Not report.Columns.Contains(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString) Then Continue For

                    For j = 0 To btnList.Count - 1
                        ' Rows without an Extension are kept only if they carry option text.
                        If Not btnList(j)(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString) Is DBNull.Value OrElse (report.Columns.Contains("OPTIONS") AndAlso Not btnList(j)("OPTIONS") Is DBNull.Value) Then
                            report.Rows.Add(btnList(j))
                        End If
                    Next

                Catch ex As Exception
                    ' A failure drops the rest of this page and the rows collected for it, reports
                    ' the segment being read, and moves on to the next page.
                    OnParserError(New ApplicationException(String.Format("Failed to parse line: '{0}'.", reportLines(j)), ex))

                Finally
                    btnList.Clear()

                End Try

            Next

            Return report
        End Function

        ''' <summary>
        ''' Copies port, type, name and both coverage paths from the primary row so each key row is
        ''' complete on its own; all five columns come from the ConfiguredSet enum, so they exist
        ''' from the start.
        ''' </summary>
        Private Sub FillRowWithValuesFromPrimary(ByVal primaryBtn As DataRow, ByVal newBtn As DataRow)
            newBtn(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Port.ToString) = primaryBtn(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Port.ToString)
            newBtn(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Type.ToString) = primaryBtn(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Type.ToString)
            newBtn(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Name.ToString) = primaryBtn(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Name.ToString)
            newBtn(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Coverage_Path_1.ToString) = primaryBtn(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Coverage_Path_1.ToString)
            newBtn(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Coverage_Path_2.ToString) = primaryBtn(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Coverage_Path_2.ToString)
        End Sub

        ''' <summary>
        ''' Chooses the row that a segment's data belongs to. A numeric label with a colon gets a
        ''' new row whose PrimaryExtension comes from the Extension of buttons(0), so the primary
        ''' row must already be in the list. With an empty list, the new row becomes the primary.
        ''' After a KEY label, data goes to the newest row in the list; everything else goes to the
        ''' primary row. New rows stay detached until the caller adds them.
        ''' </summary>
        Private Function GetAssociatedButton(ByVal reportLine As String, ByVal fieldName As String, ByVal btnType As Integer, ByVal buttons As List(Of DataRow), _
                                                ByVal lastField As String, ByVal table As DataTable) As DataRow

            Dim btnRow As DataRow = Nothing

            Dim keyNum As Integer
            If reportLine.Contains(":") AndAlso Integer.TryParse(fieldName, keyNum) Then
                btnRow = table.NewRow
                Dim ext = buttons(0).Item(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString)
                btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.PrimaryExtension.ToString) = ext
            ElseIf buttons.Count = 0 Then
                btnRow = table.NewRow
            ElseIf lastField = "KEY" Then
                btnRow = buttons(buttons.Count - 1)
            Else
                btnRow = buttons(0)
            End If

            Return btnRow

        End Function

#Region " New Code "

        ''' <summary>
        ''' Builds the configured-set table: enum-named columns first, then the rows from
        ''' BuildDataSet_DoBuild_BuildRowValues. Any exception, including ones already wrapped by
        ''' ProcessSetSyncLine, is wrapped again and reaches Parse, so one failing piece ends the
        ''' whole report.
        ''' </summary>
        Private Function ParseSETReport(ByVal memStream As MemoryStream) As DataTable

            ' Assigned to the field because ProcessSetSyncLine adds columns and rows to it
            ' directly.
            m_dtReportData = New DataTable
            Using m_sr As New System.IO.StreamReader(memStream)
                Dim lineNumber As Integer = 1

                Try
                    For Each colName As String In System.Enum.GetNames(GetType(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet))
                        m_dtReportData.Columns.Add(colName)
                    Next

                    BuildDataSet_DoBuild_BuildRowValues(memStream, m_sr, lineNumber)

                Catch ex As Exception
                    Throw New ApplicationException("Failed to parse data on line " & lineNumber.ToString, ex)
                End Try
            End Using

            Return m_dtReportData
        End Function

        ''' <summary>
        ''' Builds the configured set product table and creates its row values.
        ''' </summary>
        ''' <param name="memoryStream"></param>
        ''' <param name="sr"></param>
        ''' <param name="lineNumber"></param>
        Private Sub BuildDataSet_DoBuild_BuildRowValues(ByVal memoryStream As Stream, ByVal sr As StreamReader, ByRef lineNumber As Integer)

            ' The index and the status flag are reset for each report, since they should carry
            ' over between pieces only within one report.
            m_primaySetDataRow = New Dictionary(Of String, Integer)
            m_isStatusStat = False

            Dim reportData As String
            Dim reportPages As String()
            ' Splitting on this reverse-video page-1 header gives one piece per listing that
            ' starts at page 1, plus the text before the first header; the marker text itself is
            ' removed.
            Dim splitPage As String = "[0;7mPage   1 of"

            reportData = sr.ReadToEnd

            ' Split here is the literal-string split, so the brackets in the marker need no
            ' escaping.
            reportPages = Split(reportData, splitPage)

            ' Progress is counted in pieces, one step per piece.
            Dim progInfo As New ParserProgressEventArgs(reportPages.Length, m_args.SyncLogGuid)

            For i As Integer = 0 To reportPages.Length - 1
                Dim reportPage As String = reportPages(i)
                ' Removes each ESC [6~ sequence before the split at ESC, so it does not become a
                ' segment of its own.
                reportPage = reportPage.Replace(ChrW(27) & "[6~", "")
                ProcessSetSyncLine(reportPage)

                IncrementProgress(progInfo, 1)
            Next

        End Sub

#Region "Parse Error Handling"

        ''' <summary>
        ''' Parses one piece. It keeps a list whose first row is the primary set, adds a row for
        ''' each button key, then filters the list into m_dtReportData and records where its rows
        ''' start. In status mode it only gathers extension, port, MAC and NAT values, then writes
        ''' the addresses into the row recorded earlier for that extension and port. Any exception
        ''' is rethrown wrapped with the whole piece, which ends the report.
        ''' </summary>
        Private Sub ProcessSetSyncLine(ByVal line As String)

            ' Start regular expressions for different lines.  Using these and the VT100 character for reversed formatting
            Dim vt100RowFieldName As String = "^\[(?<row>\d{1,2})[^;]*;\d{1,2}H\s*(?<fieldName>[\040-\071\073-\176]+)[?:]\s?$"
            ' Accepts any text after the cursor position, so it also matches label segments; the
            ' branches test it last. The [^;]* part allows extra characters between the row digits
            ' and the semicolon.
            Dim vt100RowFieldValue As String = "^\[(?<row>\d{1,2})[^;]*;\d{1,2}H\s*(?<value>[\040-\176]+)"
            ' The space after the separator is optional, so "Name: Smith" and "Name:Smith" both
            ' split into the label Name and the value Smith.
            Dim vt100RowFieldNameValue As String = "^\[(?<row>\d{1,2})[^;]*;\d{1,2}H\s*(?<fieldName>[\040-\071\073-\176]+)[?:]\s?(?<value>[\040-\176]+)$"

            ' Break each line at the escape character.  This lets us process each line as a pair of "row;column" co-ordinates and value
            Dim reportLines As String() = Regex.Split(line, ChrW(27))

            ' Last inserted field is used to track the value of fields as we process lines that don't hold a field name
            Dim lastInsertedField As String = ""
            ' Current button type is the number we'll write to the product table for each button row, values are individually mapped to the button section on the switch
            Dim currentButtonType As Integer = 0
            ' Set while processing an options section, the field names and values are then collected in the OPTIONS column
            Dim keepSameExt As Boolean = False
            ' Set once the extension of the current key has been found, further values for that key are skipped
            Dim keyExtensionFound As Boolean = False
            ' Build a holding list of all row data read for this station so that we can keep stations together based on the Extension and Primary Extension
            '  as well as mapping the MADN and KEY fields together
            Dim btnList As New List(Of DataRow)
            ' Create a new datarow to store current row data
            Dim btnRow As DataRow = Nothing
            ' Track the currently processed row and rows where button data has changed (to not add if null)
            Dim currentRow As Integer = -1
            ' Set when btnRow is a new row that must be appended to btnList at the end of the
            ' iteration.
            Dim changedRow As Boolean
            ' extensionValue holds the latest extension with hyphens removed;
            ' primaryExtensionValue and primarySetPort together form the m_primaySetDataRow key.
            Dim extensionValue As String = String.Empty
            Dim primaryExtensionValue As String = String.Empty
            Dim primarySetPort As String = String.Empty
            ' Set while a secondary button row is processed
            Dim moduleList As Boolean
            ' Set when the next value is the voice mail number
            Dim voiceMailCheck As Boolean
            ' Addresses read from the status screen, written to the recorded row after the loop.
            Dim macAddr As String = Nothing
            Dim natAddr As String = Nothing

            Try
                For j As Integer = 0 To reportLines.Length - 1

                    ' When processing the "General Status" subsection we only collect the addresses of the primary set
                    If m_isStatusStat Then
                        ' In status mode, labels only set the field for the next bare value; no
                        ' columns or rows are created.
                        If System.Text.RegularExpressions.Regex.IsMatch(reportLines(j), vt100RowFieldName) Then
                            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(reportLines(j), vt100RowFieldName)
                            lastInsertedField = m.Groups("fieldName").Value.Trim

                            ' Process the value so that we're placing the value in the correct field
                        ElseIf System.Text.RegularExpressions.Regex.IsMatch(reportLines(j), vt100RowFieldValue) Then
                            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(reportLines(j), vt100RowFieldValue)
                            Dim fieldValue As String = m.Groups("value").Value.Trim

                            ' Status labels keep their spaces, so the MAC and NAT cases compare
                            ' against enum names with underscores turned back into spaces; for
                            ' example, MAC_Address becomes "MAC Address".
                            Select Case lastInsertedField
                                Case Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString
                                    ' Hyphens are removed so the key matches the form stored from
                                    ' the configuration screen; for example, "43-21" gives "4321".
                                    primaryExtensionValue = Replace(fieldValue, "-", "")

                                Case Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Port.ToString
                                    primarySetPort = fieldValue

                                Case Replace(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.MAC_Address.ToString, "_", " ")
                                    macAddr = fieldValue

                                Case Replace(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Native_NAT_Address.ToString, "_", " ")
                                    natAddr = fieldValue
                            End Select
                        End If

                    Else
                        ' We process two different types of lines that indicate a new field and these are vt100 position strings.  One with just a fieldname and
                        ' another with a fieldname: value format. We check for each separately
                        If System.Text.RegularExpressions.Regex.IsMatch(reportLines(j), vt100RowFieldName) Then
                            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(reportLines(j), vt100RowFieldName)
                            Dim fieldNameCol As String = m.Groups("fieldName").Value.Trim
                            ' Within an options section the words of a field name are joined with underscores
                            If keepSameExt Then fieldNameCol = Replace(fieldNameCol, " ", "_")

                            ' convert "Hunt-to Station" to its shortened version
                            If fieldNameCol = "Hunt-to Station" Then fieldNameCol = Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Hunt_to_Station.ToString

                            ' Get the current row
                            btnRow = GetAssociatedButton(reportLines(j), fieldNameCol, currentButtonType, btnList, lastInsertedField, m_dtReportData)

                            ' Is key field
                            Dim b As Integer
                            ' A key label such as "5:" clears keyExtensionFound so this key can
                            ' take an extension. Key 0 under type 0 only marks its new row MADN Y
                            ' and is not added. Any other key becomes a new row that inherits from
                            ' the primary, is marked MADN N, and sets moduleList so the labels
                            ' that follow are skipped.
                            If reportLines(j).Contains(":") AndAlso Integer.TryParse(fieldNameCol, b) Then
                                keyExtensionFound = False
                                If b <> 0 OrElse currentButtonType <> 0 Then
                                    FillRowWithValuesFromPrimary(btnList(0), btnRow)
                                    changedRow = True
                                    btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.MADN.ToString) = "N"
                                    moduleList = True
                                Else
                                    moduleList = False
                                    btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.MADN.ToString) = "Y"
                                End If

                                ' Keys of a button module are numbered from 100
                                If currentButtonType = 10 Then
                                    ' Keys under a button module are offset by 100, so key 3 there
                                    ' is stored as 103.
                                    btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.KEY.ToString) = b + 100
                                Else
                                    btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.KEY.ToString) = b
                                End If
                                btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.KEY_TYPE.ToString) = currentButtonType
                                fieldNameCol = Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.KEY.ToString
                                ' Records the key's screen row for the same-row check below.
                                currentRow = Integer.Parse(m.Groups("row").Value.Trim)
                            ElseIf btnList.Count = 0 Then
                                ' The first label of a station creates the primary row: key 0,
                                ' type 0, MADN Y.
                                btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.KEY.ToString) = 0
                                btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.KEY_TYPE.ToString) = 0
                                btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.MADN.ToString) = "Y"
                                changedRow = True
                            ElseIf currentRow <> -1 AndAlso currentRow = Integer.Parse(m.Groups("row").Value.Trim) Then
                                ' Other labels on the key's screen row do not become columns.
                                Continue For
                            ElseIf moduleList Then
                                ' After a secondary key, labels are ignored until voice-mail, SIP
                                ' FEATURE OPTIONS or a key 0 under type 0 clears moduleList.
                                Continue For
                            End If

                            ' Column names use underscores. Hunt-to Station is swapped for its
                            ' enum name before this step, because this replacement alone would
                            ' give Hunt-to_Station.
                            fieldNameCol = Replace(fieldNameCol, " ", "_")

                            ' In option sections the label is appended to the OPTIONS text of the
                            ' chosen row instead of becoming a column; lastInsertedField still
                            ' takes the label, so the value that follows is appended too.
                            If keepSameExt Then
                                If btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.OPTIONS.ToString) Is DBNull.Value Then
                                    btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.OPTIONS.ToString) = fieldNameCol
                                Else
                                    btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.OPTIONS.ToString) = CStr(btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.OPTIONS.ToString)) & " " & fieldNameCol
                                End If
                            Else
                                If Not m_dtReportData.Columns.Contains(fieldNameCol) Then
                                    m_dtReportData.Columns.Add(fieldNameCol)
                                End If
                            End If
                            lastInsertedField = fieldNameCol

                            ' Capture the value of the field based on the format vt100[FIELD]: [VALUE] format
                        ElseIf System.Text.RegularExpressions.Regex.IsMatch(reportLines(j), vt100RowFieldNameValue) Then
                            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(reportLines(j), vt100RowFieldNameValue)
                            Dim fieldNameCol As String = m.Groups("fieldName").Value.Trim
                            Dim fieldValue As String = m.Groups("value").Value.Trim

                            ' A label and value in one segment are never treated as a key or as
                            ' option text; the label becomes a column and the value goes on the
                            ' row chosen below.
                            If Not m_dtReportData.Columns.Contains(fieldNameCol) Then
                                m_dtReportData.Columns.Add(fieldNameCol)
                            End If

                            ' Get the current row
                            btnRow = GetAssociatedButton(reportLines(j), fieldNameCol, currentButtonType, btnList, lastInsertedField, m_dtReportData)
                            btnRow(fieldNameCol) = fieldValue

                            ' A line with a value only - the last seen field name gives context to this value.
                        ElseIf System.Text.RegularExpressions.Regex.IsMatch(reportLines(j), vt100RowFieldValue) Then
                            ' Get the current row
                            btnRow = GetAssociatedButton(reportLines(j), lastInsertedField, currentButtonType, btnList, lastInsertedField, m_dtReportData)

                            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(reportLines(j), vt100RowFieldValue)
                            Dim fieldValue As String = m.Groups("value").Value.Trim

                            'get primary data and skip past
                            If fieldValue = "GENERAL STATUS" Then
                                ' From here on, the rest of the report is read in status mode,
                                ' since only the per-report reset clears the flag.
                                m_isStatusStat = True
                                Continue For

                            ElseIf fieldValue = "voice-mail" AndAlso currentButtonType = 0 Then
                                ' voice-mail under button type 0 marks the next segment as the
                                ' voice mail number. Continue For skips the reset at the end of
                                ' the loop, so the flag lasts into the next iteration only.
                                voiceMailCheck = True
                                moduleList = False
                                Continue For

                            ElseIf voiceMailCheck Then
                                ' The number goes on the primary row, whichever row
                                ' GetAssociatedButton chose.
                                btnList(0)(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.VoiceMail.ToString) = fieldValue
                                voiceMailCheck = False
                                Continue For

                            End If

                            Select Case fieldValue
                                ' These headings end option collection.
                                Case "STATION", "STATION OPTIONS", "SITE DATA", "ABBREVIATED DIALING", "HOT LINE DESTINATION"
                                    keepSameExt = False
                                    Continue For

                                ' FEATURE OPTIONS turns on option collection.
                                Case "FEATURE OPTIONS"
                                    keepSameExt = True
                                    Continue For

                                Case "ENHANCED CALL FORWARDING"
                                    keepSameExt = False
                                    Continue For

                                ' SIP FEATURE OPTIONS also becomes the field context and clears
                                ' the key row and moduleList, so its bare values are appended to
                                ' OPTIONS.
                                Case "SIP FEATURE OPTIONS"
                                    keepSameExt = True
                                    lastInsertedField = fieldValue
                                    currentRow = -1
                                    moduleList = False
                                    Continue For

                                ' Button headings choose the number written to KEY_TYPE for the
                                ' keys that follow; button modules use 10, which also triggers the
                                ' 100 key offset.
                                Case "BUTTON ASSIGNMENTS"
                                    currentButtonType = 0
                                    Continue For

                                Case "SOFTKEY BUTTON ASSIGNMENTS"
                                    currentButtonType = 1
                                    Continue For

                                Case "EXPANSION MODULE BUTTON ASSIGNMENTS"
                                    currentButtonType = 10
                                    Continue For

                                Case "DISPLAY BUTTON ASSIGNMENTS"
                                    currentButtonType = 8
                                    Continue For

                                Case "FEATURE BUTTON ASSIGNMENTS"
                                    currentButtonType = 7
                                    Continue For

                                Case Else
                                    ' Any heading containing BUTTON MODULE is handled like the
                                    ' expansion module heading.
                                    If fieldValue.Contains("BUTTON MODULE") Then
                                        currentButtonType = 10
                                        Continue For
                                    End If

                                    ' A bare value that comes before any label has no column and
                                    ' is dropped.
                                    If String.IsNullOrEmpty(lastInsertedField) Then Continue For

                                    ' Once the current key has its extension, every bare value is
                                    ' skipped until the next key label, including the segments
                                    ' that held a bridged DN.
                                    If keyExtensionFound Then
                                        Continue For
                                    ElseIf lastInsertedField = Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.KEY.ToString Then
                                        ' call-appr takes the primary Extension with hyphens
                                        ' removed; PrimaryExtension is filled only if
                                        ' GetAssociatedButton left it empty.
                                        If fieldValue.Trim = "call-appr" Then
                                            extensionValue = Replace(CStr(btnList(0)(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString)), "-", "")
                                            btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString) = extensionValue
                                            If String.IsNullOrEmpty(Convert.ToString(btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.PrimaryExtension.ToString))) Then btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.PrimaryExtension.ToString) = extensionValue
                                            keyExtensionFound = True
                                        ElseIf fieldValue.Trim = "brdg-appr" Then
                                            ' brdg-appr reads the DN from the segment four ahead
                                            ' and accepts a hyphenated number; for example,
                                            ' 303-555-1234 is stored as 3035551234. j is not
                                            ' advanced, because keyExtensionFound makes the loop
                                            ' skip the later segments.
                                            Dim rgexBrdgAppr As Match = System.Text.RegularExpressions.Regex.Match(reportLines(j + 4).Trim, "\[\d{1,2};\d{1,2}H(?<dn>\d+(-\d{3,4}(-\d{4})?)?)")
                                            If rgexBrdgAppr.Value = "" Then rgexBrdgAppr = System.Text.RegularExpressions.Regex.Match(reportLines(j + 4).Trim, "\[\d{1,2};\d{1,2}H(?<dn>\d+)")
                                            extensionValue = Replace(rgexBrdgAppr.Groups("dn").Value, "-", "")
                                            btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString) = extensionValue
                                            keyExtensionFound = True
                                        ElseIf fieldValue.Trim = "abrdg-appr" Then
                                            ' abrdg-appr does the same with the segment two ahead.
                                            Dim rgexBrdgAppr As Match = System.Text.RegularExpressions.Regex.Match(reportLines(j + 2).Trim, "\[\d{1,2};\d{1,2}H(?<dn>\d+(-\d{3,4}(-\d{4})?)?)")
                                            If rgexBrdgAppr.Value = "" Then rgexBrdgAppr = System.Text.RegularExpressions.Regex.Match(reportLines(j + 2).Trim, "\[\d{1,2};\d{1,2}H(?<dn>\d+)")
                                            extensionValue = Replace(rgexBrdgAppr.Groups("dn").Value, "-", "")
                                            btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString) = extensionValue
                                            keyExtensionFound = True
                                        Else
                                            ' Any other key value becomes option text appended
                                            ' with single spaces; first, the Name copied from the
                                            ' primary row is blanked on this row.
                                            btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Name.ToString()) = ""
                                            If Not m_dtReportData.Columns.Contains(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.OPTIONS.ToString) Then
                                                m_dtReportData.Columns.Add(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.OPTIONS.ToString)
                                            End If

                                            If btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.OPTIONS.ToString) Is DBNull.Value Then
                                                btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.OPTIONS.ToString) = fieldValue
                                            Else
                                                btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.OPTIONS.ToString) = btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.OPTIONS.ToString).ToString & " " & fieldValue
                                            End If
                                        End If

                                    ElseIf keepSameExt Then
                                        ' grab the emergency location extension
                                        If lastInsertedField = Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Emergency_Location_Ext.ToString Then
                                            ' Emergency_Location_Ext gets its own column as well
                                            ' as being part of the option text.
                                            btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Emergency_Location_Ext.ToString) = fieldValue
                                        End If

                                        If btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.OPTIONS.ToString) Is DBNull.Value Then
                                            btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.OPTIONS.ToString) = fieldValue
                                        Else
                                            btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.OPTIONS.ToString) = CStr(btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.OPTIONS.ToString)) & " " & fieldValue
                                        End If

                                    Else
                                        ' The station's own Extension fills Extension and
                                        ' PrimaryExtension and becomes the first half of the
                                        ' m_primaySetDataRow key.
                                        If lastInsertedField = Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString Then
                                            extensionValue = Replace(fieldValue, "-", "")
                                            btnRow(lastInsertedField) = extensionValue
                                            btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.PrimaryExtension.ToString) = extensionValue
                                            primaryExtensionValue = extensionValue

                                        ElseIf lastInsertedField = "Data_Extension" Then
                                            ' Data_Extension also fills Extension and
                                            ' PrimaryExtension when they are still empty.
                                            extensionValue = Replace(fieldValue, "-", "")
                                            btnRow(lastInsertedField) = extensionValue
                                            ' The Data Extension is also used as the Extension when none was given
                                            If String.IsNullOrEmpty(Convert.ToString(btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString))) Then btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString) = extensionValue
                                            ' and as the Primary Extension when none was given
                                            If String.IsNullOrEmpty(Convert.ToString(btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.PrimaryExtension.ToString))) Then btnRow(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.PrimaryExtension.ToString) = extensionValue

                                        Else
                                            ' Values for labels that never became columns are
                                            ' dropped; a Port value also becomes the second half
                                            ' of the index key.
                                            If btnRow.Table.Columns.Contains(lastInsertedField) Then
                                                btnRow(lastInsertedField) = fieldValue
                                                If lastInsertedField = Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Port.ToString Then primarySetPort = fieldValue
                                            End If
                                        End If
                                    End If
                            End Select
                        End If


                    End If

                    ' New rows enter btnList here, once each; the Continue For branches skip this
                    ' step, but they never create a new row to add.
                    If changedRow Then
                        btnList.Add(btnRow)
                    End If

                    changedRow = False
                    btnRow = Nothing
                    ' The voice mail flag lasts for one segment.
                    voiceMailCheck = False

                    ' A Command aborted message ends the piece; the rows collected so far are
                    ' still added below.
                    If reportLines(j).Contains("Command aborted") Then Exit For

                Next ' All lines returned for a single Extension in the switch

                ' Here we restrict what we add from the button list to only:
                '  1) lines where we have an extension provided in the data
                '  2) lines where we have value in the options which could not have an extension included
                If m_isStatusStat Then
                    ' A status piece updates the row recorded for its own extension and port. If
                    ' that pair was never seen on a configuration piece, or neither address
                    ' appeared, nothing changes. When the row is found, both columns are written
                    ' even if only one address was read.
                    If (macAddr IsNot Nothing OrElse natAddr IsNot Nothing) And m_primaySetDataRow.ContainsKey(primaryExtensionValue & primarySetPort) Then
                        Dim updateRow As Integer = m_primaySetDataRow(primaryExtensionValue & primarySetPort)
                        m_dtReportData.Rows(updateRow).Item(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.MAC_Address.ToString) = macAddr
                        m_dtReportData.Rows(updateRow).Item(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Native_NAT_Address.ToString) = natAddr
                    End If

                ElseIf m_dtReportData.Columns.Contains(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString) Then

                    ' A piece with no rows adds no index entry. The index is the row count before
                    ' appending, which is the position the first kept row will take;
                    ' Dictionary.Add throws on an extension and port pair seen twice, and the
                    ' catch below then ends the report.
                    If btnList.Count > 0 Then
                        ' index the row
                        m_primaySetDataRow.Add(primaryExtensionValue & primarySetPort, m_dtReportData.Rows.Count)

                        For k As Integer = 0 To btnList.Count - 1
                            ' A row is kept only if it has an Extension or option text.
                            If Not btnList(k)(Schema.Utility.SwitchReportFields.Avaya.ConfiguredSet.Extension.ToString) Is DBNull.Value OrElse (m_dtReportData.Columns.Contains("OPTIONS") AndAlso Not btnList(k)("OPTIONS") Is DBNull.Value) Then
                                m_dtReportData.Rows.Add(btnList(k))
                            End If
                        Next
                    End If
                End If

            Catch newErr As Exception
                Throw New ApplicationException("Failed to build table while parsing the following data: " & line, newErr)
            Finally
                btnList.Clear()
            End Try
        End Sub

#End Region

#End Region

#End Region

#Region " Previous Code "

#Region " Needs Work "

        ''' <summary>
        ''' Builds the port table. NUL characters are removed, and the text is split wherever the
        ''' cursor jumps to column 1 of a row, or at 23;0H. Each piece that matches the board
        ''' pattern gives one row per port, or two for BRI LINE boards. Pieces that fail the
        ''' pattern, such as headers, are reported through OnParserError, and parsing continues.
        ''' </summary>
        Private Function ParseListConfigStatReport(ByVal memStream As MemoryStream) As DataTable

            Dim pReportData As String
            Dim pLines As String()
            Dim pTable As DataTable

            Using m_sr As New System.IO.StreamReader(memStream)
                pReportData = m_sr.ReadToEnd()
            End Using

            If InStr(pReportData, Chr(0)) > 0 Then
                pReportData = Replace(pReportData, Chr(0), "")
            End If

            pLines = Regex.Split(pReportData, "\[\d{1,2};1H|23;0H")

            pTable = GetPortTable()

            ' The board number is in either 01A05 or 001V2 form, followed by board type, code, two
            ' suffixes and vintage, each after its own cursor position; everything left is the
            ' port status area.
            Dim pattern As String = "^(?<boardNumber>\d{2}\D\d{2}|\d{3}\D\d{1})\s*\033\[\d{1,2};\d{1,2}H(?<boardType>[\w\s]+)\033\[\d{1,2};\d{1,2}H(?<code>[\s\w]*)\s*" & _
                                                                "\033\[\d{1,2};\d{1,2}H(?<suf1>\w?)\s*\033\[\d{1,2};\d{1,2}H(?<suf2>\w?)\s*" & _
                                                                "\033\[\d{1,2};\d{1,2}H(?<vintage>[\w\s]+)\s*\033(?<ports>[\w\[\];\033\s-~]+)$"


            Dim progInfo As New ParserProgressEventArgs(pLines.Length - 1, m_args.SyncLogGuid)

            For Each pLine As String In pLines

                If System.Text.RegularExpressions.Regex.IsMatch(pLine, pattern) Then
                    Try

                        'Create match objects for regions of data to be parsed
                        Dim pMatch As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(pLine, pattern)
                        ' Cursor positions are removed from the port area, leaving one ESC before
                        ' each port's status.
                        Dim pPorts As String = System.Text.RegularExpressions.Regex.Replace(pMatch.Groups("ports").Value, "\[\d{1,2};\d{1,2}H", "")

                        'split ports
                        Dim pPortStrings() As String = pPorts.Split(ChrW(27))

                        'label the variables for regions of data to be parsed
                        Dim boardNum As String = pMatch.Groups("boardNumber").Value.Trim
                        Dim boardType As String = pMatch.Groups("boardType").Value.Trim
                        Dim code As String = pMatch.Groups("code").Value.Trim
                        Dim suf1 As String = pMatch.Groups("suf1").Value.Trim
                        Dim suf2 As String = pMatch.Groups("suf2").Value.Trim
                        Dim vintage As String = pMatch.Groups("vintage").Value.Trim

                        ' Ports are numbered by position; the first blank status ends the board.
                        For j As Integer = 0 To pPortStrings.Length - 1
                            If String.IsNullOrEmpty(pPortStrings(j).Trim) Then Exit For
                            ' Only the statuses u, p and t, or ones starting with two digits,
                            ' create rows; other statuses are skipped but still count toward the
                            ' numbering.
                            If pPortStrings(j).Trim = "u" OrElse pPortStrings(j).Trim = "p" OrElse pPortStrings(j).Trim = "t" OrElse Regex.IsMatch(pPortStrings(j).Trim, "^\d{2}") Then
                                Dim pRow As DataRow
                                pRow = pTable.NewRow()
                                If Not pPortStrings(j).Trim = String.Empty Then
                                    Dim i As String
                                    ' Port numbers are padded to two digits, so the third port of
                                    ' board 01A05 becomes 01A0503.
                                    If (j + 1) < 10 Then
                                        i = 0 & (j + 1).ToString
                                    Else
                                        i = (j + 1).ToString
                                    End If

                                    If boardType = "BRI LINE" Then
                                        ' A BRI line gets both an A and a B channel.
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Board_Number.ToString) = boardNum & i
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Board_Type.ToString) = boardType
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Code.ToString) = code
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Suf1.ToString) = suf1
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Suf2.ToString) = suf2
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Vintage.ToString) = vintage
                                        ' The A and B rows differ only in Channel.
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Channel.ToString) = "A"
                                        pTable.Rows.Add(pRow)

                                        pRow = pTable.NewRow()
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Board_Number.ToString) = boardNum & i
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Board_Type.ToString) = boardType
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Code.ToString) = code
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Suf1.ToString) = suf1
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Suf2.ToString) = suf2
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Vintage.ToString) = vintage
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Channel.ToString) = "B"
                                        pTable.Rows.Add(pRow)
                                    Else
                                        ' Other boards get one row, with Channel left empty.
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Board_Number.ToString) = boardNum & i
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Board_Type.ToString) = boardType
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Code.ToString) = code
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Suf1.ToString) = suf1
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Suf2.ToString) = suf2
                                        pRow(Schema.Utility.SwitchReportFields.Avaya.PortDetails.Vintage.ToString) = vintage
                                        pTable.Rows.Add(pRow)
                                    End If
                                End If

                            End If
                        Next

                    Catch ex As Exception
                        ' A failure on one line is reported and the next line is still parsed;
                        ' rows added before the failure stay in the table.
                        OnParserError(New ApplicationException(String.Format("Failed to parse line: '{0}'.", pLine), ex))
                    End Try
                Else
                    OnParserError(New ApplicationException("Regular expression failed to evaluate report line: " & pLine))
                End If
                IncrementProgress(progInfo)
                ' Cancellation returns Nothing instead of a partial table.
                If CheckShouldCancelSync() Then Return Nothing
            Next

            'end of for each loop for lines of data

            Return pTable
        End Function

#End Region

        ' PARSE CPU ====================================================================================================================

        Function GetPortTable() As DataTable
            ' One column per PortDetails enum name; Columns.Add with only a name creates string
            ' columns, so every value is stored as text.
            Dim pTable As New DataTable
            For Each pColumnName As String In System.Enum.GetNames(GetType(Schema.Utility.SwitchReportFields.Avaya.PortDetails))
                pTable.Columns.Add(pColumnName)
            Next
            Return pTable
        End Function

        ''' <summary>
        ''' Builds the call pickup table. The text is split at each attribute reset, ESC [0m. Pieces
        ''' that hold the PICKUP GROUP heading give the group number and name, and each member entry
        ''' after the cursor jump to row 9 becomes a row carrying those group values. Other pieces
        ''' only count toward progress.
        ''' </summary>
        Private Function ParseCPUreport(ByVal memStream As MemoryStream) As DataTable

            Dim pReportData As String
            Dim pTable As DataTable

            Using m_sr As New System.IO.StreamReader(memStream)
                pReportData = m_sr.ReadToEnd()
            End Using

            If InStr(pReportData, Chr(0)) > 0 Then
                pReportData = Replace(pReportData, Chr(0), "")
            End If

            '' Get the Pick Up table set up
            pTable = GetPickupTable()

            'build pattern
            Dim pattern As String = "\033\[2;32HPICKUP GROUP\033\[4;12HGroup Number:\s\033\[4;26H(?<GroupNum>\d\d?\d?\d?)" & _
                                    "\s?\s?\s?\s?\033\[5;14HGroup Name:\s\033\[(6;1HGROUP MEMBER ASSIGNMENTS.*|5;26H(?<GroupName>[\w\s]*)).*"

            Dim dataArray() As String = Regex.Split(pReportData, "\033\[0m")


            Dim regexCPU_start As String = "\s?\d?\d:\s\033\[\d\d?;\d\d?H"
            Dim regexCPU As String = "(?<cpuExt>\d{3}-\d{3}-\d{4}|\d{3}-\d{4}|\d{4,10}\s{4,10})\033\[\d\d?;\d\d?H(?<cpuExtName>[A-Za-z0-9\\-_\s]+)?"

            Dim progInfo As New ParserProgressEventArgs(dataArray.Length - 1, m_args.SyncLogGuid)

            For Each rows As String In dataArray
                If System.Text.RegularExpressions.Regex.IsMatch(rows, "\033\[2;32HPICKUP GROUP.*") Then
                    If System.Text.RegularExpressions.Regex.IsMatch(rows, pattern) Then
                        ' The group number is up to four digits at row 4 column 26. The name comes
                        ' from row 5 column 26, or is empty when the screen goes straight to GROUP
                        ' MEMBER ASSIGNMENTS on row 6.
                        Dim rgexmCpuGroup As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(rows, pattern)
                        currentGroup = rgexmCpuGroup.Groups("GroupNum").Value.Trim
                        currentGroupName = rgexmCpuGroup.Groups("GroupName").Value.Trim
                    End If

                    ' Needs the cursor jump to row 9; members are read from the text after its
                    ' first occurrence.
                    Dim lineStart() As String = Regex.Split(rows, "\033\[9;1H")       ' Starts at line 9

                    ' Splits before each numbered entry, such as " 1: " followed by a cursor
                    ' position, so each item starts with one member's extension; the text before
                    ' the first entry yields no extension.
                    Dim line() As String = Regex.Split(lineStart(1), regexCPU_start)

                    For Each item As String In line
                        ' The extension may be 303-555-1234, 555-1234, or 4 to 10 digits padded by
                        ' 4 to 10 spaces; the name after the next cursor position is optional.
                        Dim rgexCPU As Match = System.Text.RegularExpressions.Regex.Match(item, regexCPU)
                        currentExt = rgexCPU.Groups("cpuExt").Value.Trim
                        currentExtName = rgexCPU.Groups("cpuExtName").Value.Trim

                        ' Hyphens are removed, so 555-1234 is stored as 5551234.
                        currentExt = currentExt.Replace("-", "")

                        ' Trim the Member Extension and only add the row if it has a value
                        If currentExt.Trim <> "" Then
                            ' Items without an extension add no row.
                            Dim prow As DataRow
                            prow = pTable.NewRow()
                            prow(Schema.Utility.SwitchReportFields.Avaya.CallPickUp.Group_Number.ToString) = currentGroup
                            prow(Schema.Utility.SwitchReportFields.Avaya.CallPickUp.Group_Name.ToString) = currentGroupName
                            prow(Schema.Utility.SwitchReportFields.Avaya.CallPickUp.Member_Ext.ToString) = currentExt
                            prow(Schema.Utility.SwitchReportFields.Avaya.CallPickUp.Member_Ext_Name.ToString) = currentExtName
                            pTable.Rows.Add(prow)
                        End If
                    Next
                End If

                IncrementProgress(progInfo)
                ' Cancellation returns Nothing instead of a partial table.
                If CheckShouldCancelSync() Then Return Nothing

            Next

            Return pTable

        End Function

        ''' <summary>
        ''' One column per CallPickUp enum name, all of them string columns.
        ''' </summary>
        Function GetPickupTable() As DataTable
            Dim pTable As New DataTable
            For Each pColumnName As String In System.Enum.GetNames(GetType(Schema.Utility.SwitchReportFields.Avaya.CallPickUp))
                pTable.Columns.Add(pColumnName)
            Next
            Return pTable
        End Function

#End Region

    End Class
End Namespace
