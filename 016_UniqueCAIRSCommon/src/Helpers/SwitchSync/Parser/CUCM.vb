' Parses a plain-text CUCM report, held as bytes in the sync arguments, into a DataTable with one
' row per directory-number entry. Parse routes both Configured_Sets and Port to ParseCUCMReport,
' which splits the text on CRLF, takes seven column widths from the line of "======" runs, and
' then matches each later line against a fixed-width regex built from those widths. Parse must set
' m_args before ParseCUCMReport runs, because the progress arguments read its SyncLogGuid. Entries
' with the same name are tied to one primary extension and flagged in the MADN column.
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.DTO.Table.SwitchSyncProject
Imports System.Text.RegularExpressions

Namespace Helpers.SwitchSync.Parser

    Public Class CUCM
        Inherits ReportParserBase

        ''' <summary>
        ''' Returns Nothing for unsupported actions and whenever the parser returns Nothing, which
        ''' happens only on cancellation; both cases are logged as information, not as errors.
        ''' </summary>
        Public Overrides Function Parse(args As SwitchReportData) As DataTable

            Me.m_args = args
            Using ms As New System.IO.MemoryStream(args.Report.ReportData)

                Select Case args.SyncAction
                    Case SwitchSyncAction.Configured_Sets
                        Dim dt As DataTable = ParseCUCMReport(ms)
                        If dt Is Nothing Then
                            EventLogWriter.WriteToEventLog(String.Format("The sync action {0} is not parsing out any data.", args.SyncAction.ToString), EventLogEntryType.Information)
                            Return Nothing
                        End If
                        Return dt

                    Case SwitchSyncAction.Port
                        Dim dt As DataTable = ParseCUCMReport(ms)
                        If dt Is Nothing Then
                            EventLogWriter.WriteToEventLog(String.Format("The sync action {0} is not parsing out any data.", args.SyncAction.ToString), EventLogEntryType.Information)
                            Return Nothing
                        End If
                        Return dt

                    Case Else
                        EventLogWriter.WriteToEventLog(String.Format("The sync action {0} is not implemented for this switch type", args.SyncAction.ToString), EventLogEntryType.Information)
                        Return Nothing

                End Select
            End Using
        End Function

        Private Function ParseCUCMReport(ByVal memStream As System.IO.MemoryStream) As DataTable
            Dim retTable As New DataTable
            Dim newLn As String

            Dim sSplit() As String
            Using stream As New System.IO.StreamReader(memStream)
                Dim sData As String = stream.ReadToEnd
                ' Text with no CRLF at all is treated as an empty report, so the caller gets a
                ' table with no columns rather than Nothing.
                If Regex.IsMatch(sData, "\r\n") Then
                    sSplit = Regex.Split(sData, "\r\n")
                    newLn = "\r\n"
                Else
                    Return retTable
                End If
            End Using

            ' Column order here is independent of the report's column order; values are placed by
            ' name from the regex groups.
            retTable.Columns.Add(SwitchReportFields.Cisco.ConfiguredSet.userid.ToString)
            retTable.Columns.Add(SwitchReportFields.Cisco.ConfiguredSet.dnorpattern.ToString)
            retTable.Columns.Add(SwitchReportFields.Cisco.ConfiguredSet.numplanindex.ToString)
            retTable.Columns.Add(SwitchReportFields.Cisco.ConfiguredSet.modelname.ToString)
            retTable.Columns.Add(SwitchReportFields.Cisco.ConfiguredSet.name.ToString)
            retTable.Columns.Add(SwitchReportFields.Cisco.ConfiguredSet.templatename.ToString)
            retTable.Columns.Add(SwitchReportFields.Cisco.ConfiguredSet.pkid.ToString)
            retTable.Columns.Add(SwitchReportFields.Cisco.ConfiguredSet.PrimaryExtension.ToString)
            retTable.Columns.Add("MADN")

            ' Until the underline line is seen, bHasMatchLine stays False and every line is
            ' ignored, so header and title lines above it produce no rows.
            Dim bHasMatchLine As Boolean = False
            Dim sPrimary As String = ""
            Dim sExtension As String = ""
            Dim sMADN As String = "Y"
            ' Holds the seven field widths in report order: pkid, name, dnorpattern, numplanindex,
            ' userid, modelname, templatename.
            Dim int(6) As Integer
            ' The progress total is the line count minus one, matching the underline line, which
            ' never reports progress.
            Dim pArgs As New ParserProgressEventArgs(sSplit.Length - 1, m_args.SyncLogGuid)
            For Each ln As String In sSplit
                ' The line was already split on CRLF, so aData(0) is always the whole line.
                Dim aData() As String = Regex.Split(ln, newLn)
                Try
                    Dim newRow As DataRow = Nothing
                    If bHasMatchLine Then

                        ' Each group must be exactly as wide as its underline run; for example
                        ' runs of 4 and 8 characters make pkid match exactly 4 characters and name
                        ' exactly 8, with any run of whitespace between fields.
                        Dim sString As String = "(?<pkid>[a-zA-Z0-9_ -]{" & int(0) & "})\s{1,}(?<name>[a-zA-Z0-9_ -]{" & int(1) & "})" & "\s{1,}(?<dnorpattern>[a-zA-Z0-9_ -]{" & int(2) & "})" & "\s{1,}(?<numplanindex>[a-zA-Z0-9_ -]{" & int(3) & "})" & "\s{1,}(?<userid>[a-zA-Z0-9_ -\.]{" & int(4) & "})" & "\s{1,}(?<modelname>[a-zA-Z0-9_ -]{" & int(5) & "})\s{1,}(?<templatename>[a-zA-Z0-9_ -]{" & int(6) & "})"

                        ' The pattern is not anchored, so a match may start anywhere in the line;
                        ' lines that do not match are skipped silently.
                        If Regex.IsMatch(aData(0), sString) Then
                            Dim mRes As Match = Regex.Match(aData(0), sString)
                            'We want to skip anything with no directory number/pattern
                            If mRes.Groups("dnorpattern").Value.Trim = "NULL" Then
                                'Dont do anything
                            Else
                                'Grab the Extension/Directory number of this entry
                                If sPrimary = mRes.Groups("name").Value.Trim Then
                                    ' A repeated name marks a secondary line: it keeps the
                                    ' extension of the first row with that name, so rows "A 1001"
                                    ' then "A 1002" give PrimaryExtension 1001 on both, with MADN
                                    ' Y then N. Only the most recent kept name is compared, so the
                                    ' rows must be adjacent.
                                    sMADN = "N"
                                Else
                                    sPrimary = mRes.Groups("name").Value.Trim
                                    sExtension = mRes.Groups("dnorpattern").Value.Trim
                                    sMADN = "Y"
                                End If

                                newRow = retTable.NewRow
                                newRow(SwitchReportFields.Cisco.ConfiguredSet.userid.ToString) = mRes.Groups("userid").Value.Trim
                                newRow(SwitchReportFields.Cisco.ConfiguredSet.dnorpattern.ToString) = mRes.Groups("dnorpattern").Value.Trim
                                newRow(SwitchReportFields.Cisco.ConfiguredSet.numplanindex.ToString) = mRes.Groups("numplanindex").Value.Trim
                                newRow(SwitchReportFields.Cisco.ConfiguredSet.modelname.ToString) = mRes.Groups("modelname").Value.Trim
                                newRow(SwitchReportFields.Cisco.ConfiguredSet.name.ToString) = mRes.Groups("name").Value.Trim
                                newRow(SwitchReportFields.Cisco.ConfiguredSet.templatename.ToString) = mRes.Groups("templatename").Value.Trim
                                newRow(SwitchReportFields.Cisco.ConfiguredSet.pkid.ToString) = mRes.Groups("pkid").Value.Trim
                                newRow(SwitchReportFields.Cisco.ConfiguredSet.PrimaryExtension.ToString) = sExtension
                                newRow("MADN") = sMADN
                                retTable.Rows.Add(newRow)
                            End If
                        End If
                    Else
                        'Find the only line that has ======   ======   ======   which is the only way to accurately determine
                        'what columns line up with what data position.
                        If InStr(ln, "======") > 0 Then
                            ' Widths are the lengths of the first seven tokens when the underline
                            ' is split on single spaces; fewer than seven tokens throws, the catch
                            ' reports it, and matching never starts.
                            int(0) = Len(aData(0).Split(New Char() {" "c})(0))
                            int(1) = Len(aData(0).Split(New Char() {" "c})(1))
                            int(2) = Len(aData(0).Split(New Char() {" "c})(2))
                            int(3) = Len(aData(0).Split(New Char() {" "c})(3))
                            int(4) = Len(aData(0).Split(New Char() {" "c})(4))
                            int(5) = Len(aData(0).Split(New Char() {" "c})(5))
                            int(6) = Len(aData(0).Split(New Char() {" "c})(6))
                            bHasMatchLine = True

                            ' Skips the progress increment and cancel check for this line.
                            Continue For
                        End If
                    End If

                Catch ex As Exception
                    ' A failing line is reported through OnParserError and parsing continues with
                    ' the next line.
                    OnParserError(New ApplicationException(String.Format("Failed to parse line: '{0}'.", aData(0)), ex))
                Finally
                End Try
                IncrementProgress(pArgs)
                ' Cancellation discards the partly filled table and returns Nothing, which Parse
                ' logs as no data.
                If CheckShouldCancelSync() Then Return Nothing
            Next

            Return retTable

        End Function

    End Class
End Namespace
