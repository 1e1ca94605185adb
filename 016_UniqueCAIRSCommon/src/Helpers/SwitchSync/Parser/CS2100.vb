Imports System.Text.RegularExpressions
Imports System.IO
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Exceptions
Imports Unique.CAIRS.Common.Schema.Utility.SwitchReportFields
Imports Unique.CAIRS.Common.Schema.Utility.SwitchReportFields.CS2100
Imports Unique.CAIRS.Common.Schema
Imports System.Runtime.CompilerServices
Imports Unique.CAIRS.Common.Schema.Utility

Namespace Helpers.SwitchSync.Parser

    ''' <summary>
    ''' Derived class for handling the parsing of CS2100 information from the switch.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CS2100

        Inherits ReportParserBase

        Private Shared m_filePath As String
        Private Shared m_memoryStream As IO.MemoryStream

        Public Sub New()

        End Sub


        Public Overrides Function Parse(ByVal args As SwitchReportData) As System.Data.DataTable

            ' The arguments are kept in a field for the helper methods, so Parse calls on one
            ' instance must not overlap.
            m_args = args

            Using contentReader As New IO.MemoryStream(m_args.Report.ReportData)
                ' Process each CS2100 report in the entire report

                Select Case args.SyncAction
                    ' These three actions share the header-driven column parser.
                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Port, DTO.Table.SwitchSyncProject.SwitchSyncAction.Number_Plan, DTO.Table.SwitchSyncProject.SwitchSyncAction.Hunt_Group_Members
                        Dim returnTable As DataTable = ParseCS2100Table(contentReader)
                        Return returnTable
                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Configured_Sets
                        Dim returnTable As DataTable = ParseQCUSTReport(contentReader)
                        Return returnTable
                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Number_Plan_Listing
                        Dim returnTable As DataTable = ParseNumberPlanListingReport(contentReader)
                        Return returnTable
                    Case Else
                        EventLogWriter.WriteToEventLog( _
                            String.Format("The sync action {0} is not implemented for this switch type", args.SyncAction.ToString), _
                            EventLogEntryType.Information)

                        ' Unsupported actions are logged as information and yield Nothing rather
                        ' than an error.
                        Return Nothing
                End Select

            End Using

        End Function

        ''' <summary>
        ''' Builds a table with one column per header word plus CHANNEL. The header is the last
        ''' non-empty line above the first line made only of dashes. A regex pass over every line
        ''' runs first; only if it finds no data row are the lines after the dashes cut into
        ''' fixed-width columns up to "BOTTOM". Returns Nothing when no header is found or the sync
        ''' is cancelled.
        ''' </summary>
        Private Function ParseCS2100Table(ByVal memStream As Stream) As DataTable
            ' This reader is left undisposed on purpose in effect: disposing it would close the
            ' stream, and ParseNumberPlanListingReport rewinds and rereads the same stream after
            ' this returns.
            Dim srCurReport As New StreamReader(memStream)
            ' read the report into string
            Dim sReport As String = srCurReport.ReadToEnd()
            ' Get the list of column names and spacings to use
            Dim sReportLines() As String = GetReportLines(sReport)

            Dim iCurLine As Integer = 0
            Dim reportHeader As String = ""
            For iCurLine = 0 To sReportLines.Length - 1
                If (Regex.IsMatch(sReportLines(iCurLine).Trim, "^-+$")) Then
                    For i As Integer = iCurLine - 1 To 0 Step -1
                        reportHeader = sReportLines(i)
                        If Not String.IsNullOrEmpty(reportHeader) Then
                            Exit For
                        End If
                    Next
                    ' we have found the header so set the current line to the line after 
                    ' the header line
                    iCurLine += 1
                    ' Exit For leaves iCurLine on the line after the dashes; the fallback pass
                    ' resumes there. If no dashed line exists, iCurLine ends past the last line
                    ' and the header stays empty.
                    Exit For
                End If
            Next

            ' Changes start - LEN format is different for dual port cards. Ports on the BX27AA dual port card are
            ' written twice, once for each channel.
            ' Find the column names and locations.
            Dim returnTable As New DataTable
            Dim ColumnCardcde As Integer
            Dim ColumnChannel As Integer

            If reportHeader = "" Then
                OnParserNotification("Unable to determine the header for this report")
                Return Nothing
            End If

            ' Header names are split on whitespace, so a column name cannot contain a space.
            Dim columns() As String = Regex.Split(reportHeader.Trim, "\s+")

            Array.Resize(columns, columns.Length + 1)

            columns(columns.Length - 1) = PortDetails.CHANNEL.ToString
            Dim columnInfo(columns.Length - 1, 2) As Object
            For index As Integer = 0 To columns.Length - 1
                ' The regex pass writes by PortDetails names. If the header lacks one of them, the
                ' assignment throws ArgumentException, which is logged for every data line.
                returnTable.Columns.Add(columns(index))
            Next
            ' now read the values of the report line to populate the port information records
            Dim foundDataRows As Boolean = False
            Dim countLinesSkipped As Integer = 0
            Dim eventArgs As New ParserProgressEventArgs(sReportLines.Length - 1, m_args.SyncLogGuid)
            ' -------------------- 
            For Each sLine As String In sReportLines
                ' This only counts non-matching lines before the first match. After 30 in a row
                ' with no data row, the regex pass gives up; once a row is found, the whole report
                ' is scanned.
                If countLinesSkipped = 30 AndAlso foundDataRows = False Then
                    Exit For
                End If
                ' This pattern and the named-group pattern below must describe the same layout. A
                ' line accepted here but not there would yield empty groups.
                If Regex.IsMatch(sLine.Trim, "^\w{1,5}\s\s?\d{2}\s\d\s\d{2}\s\d{2}\s\w{6}\s\w{3,5}\s(WORKING|HASU|CUTOFF)\s\w\s\w{2}\s\w\s\w{3}") Then
                    foundDataRows = True
                    countLinesSkipped = 0

                    ' we now know we have a data row
                    Dim lineDetails As Match = Regex.Match(sLine.Trim, "^(?<LEN>\w{1,5}\s\s?\d{2}\s\d\s\d{2}\s\d{2})\s(?<CARDCODE>\w{6})\s(?<PADGRP>\w{3,5})\s(?<STATUS>WORKING|HASU|CUTOFF)\s(?<GND>\w)\s(?<BNV>\w{2})\s(?<MNO>\w)\s(?<CARDINFO>\w{3})")

                    Dim portRow As DataRow = returnTable.NewRow

                    Dim replen As String = lineDetails.Groups(PortDetails.LEN.ToString).Value.Trim
                    Dim reportCard As String = lineDetails.Groups(PortDetails.CARDCODE.ToString).Value.Trim
                    Dim reportPADGRP As String = lineDetails.Groups(PortDetails.PADGRP.ToString).Value.Trim
                    Dim reportSTATUS As String = lineDetails.Groups(PortDetails.STATUS.ToString).Value.Trim
                    Dim reportGND As String = lineDetails.Groups(PortDetails.GND.ToString).Value.Trim
                    Dim reportBNV As String = lineDetails.Groups(PortDetails.BNV.ToString).Value.Trim
                    Dim reportMNO As String = lineDetails.Groups(PortDetails.MNO.ToString).Value.Trim
                    Dim reportCARDINFO As String = lineDetails.Groups(PortDetails.CARDINFO.ToString).Value.Trim

                    Try
                        ' A dual port card yields two identical rows that differ only in CHANNEL,
                        ' A then B. Other cards leave CHANNEL as DBNull.
                        If reportCard = "BX27AA" Then
                            portRow.Item(PortDetails.LEN.ToString) = replen
                            portRow.Item(PortDetails.CARDCODE.ToString) = reportCard
                            portRow.Item(PortDetails.PADGRP.ToString) = reportPADGRP
                            portRow.Item(PortDetails.STATUS.ToString) = reportSTATUS
                            portRow.Item(PortDetails.GND.ToString) = reportGND
                            portRow.Item(PortDetails.BNV.ToString) = reportBNV
                            portRow.Item(PortDetails.MNO.ToString) = reportMNO
                            portRow.Item(PortDetails.CARDINFO.ToString) = reportCARDINFO
                            portRow.Item(PortDetails.CHANNEL.ToString) = "A"
                            returnTable.Rows.Add(portRow)
                            portRow = returnTable.NewRow()
                            portRow.Item(PortDetails.LEN.ToString) = replen
                            portRow.Item(PortDetails.CARDCODE.ToString) = reportCard
                            portRow.Item(PortDetails.PADGRP.ToString) = reportPADGRP
                            portRow.Item(PortDetails.STATUS.ToString) = reportSTATUS
                            portRow.Item(PortDetails.GND.ToString) = reportGND
                            portRow.Item(PortDetails.BNV.ToString) = reportBNV
                            portRow.Item(PortDetails.MNO.ToString) = reportMNO
                            portRow.Item(PortDetails.CARDINFO.ToString) = reportCARDINFO
                            portRow.Item(PortDetails.CHANNEL.ToString) = "B"
                            returnTable.Rows.Add(portRow)
                        Else
                            portRow.Item(PortDetails.LEN.ToString) = replen
                            portRow.Item(PortDetails.CARDCODE.ToString) = reportCard
                            portRow.Item(PortDetails.PADGRP.ToString) = reportPADGRP
                            portRow.Item(PortDetails.STATUS.ToString) = reportSTATUS
                            portRow.Item(PortDetails.GND.ToString) = reportGND
                            portRow.Item(PortDetails.BNV.ToString) = reportBNV
                            portRow.Item(PortDetails.MNO.ToString) = reportMNO
                            portRow.Item(PortDetails.CARDINFO.ToString) = reportCARDINFO
                            returnTable.Rows.Add(portRow)
                        End If
                    Catch ex As Exception
                        OnParserError(New ApplicationException( _
                            String.Format("Failed to parse line: '{0}'.", _
                                sLine), _
                            ex))
                    End Try

                Else
                    If Not foundDataRows Then
                        countLinesSkipped += 1
                    End If
                End If

                IncrementProgress(eventArgs)
                ' Cancelling discards the partial table rather than returning it.
                If CheckShouldCancelSync() Then Return Nothing
            Next

            ' If no data rows matched the expected format, parse the report by column positions instead.
            If Not foundDataRows Then
                ' Loop through the rest of the report to find the column names and locations.

                Dim newBXR As DataRow
                Dim colNo As Integer = 0
                Dim colPos As Integer = 0
                For countColumn As Integer = 0 To columns.Length - 1

                    'Format for special port cards that occupy 2 display lines.
                    If columns(countColumn) = PortDetails.CHANNEL.ToString Then
                        ColumnChannel = countColumn
                        ' CHANNEL is not in the header text, so it gets a one-character span just
                        ' past the previous column.
                        colPos = colNo + 1
                    ElseIf columns(countColumn) = PortDetails.CARDCODE.ToString Then
                        ' If the header has no CARDCODE, ColumnCardcde stays 0 and the first
                        ' column is tested for the dual port code instead.
                        ColumnCardcde = countColumn
                        ' A column spans from just after the previous column's label end to the
                        ' end of its own label, so values must end under their label. With header
                        ' "LEN    CARDCODE", LEN covers 0-3 and CARDCODE covers 4-15. IndexOf
                        ' takes the first occurrence, so each header name must first appear at its
                        ' own position.
                        colPos = reportHeader.IndexOf(columns(countColumn)) + columns(countColumn).Length
                    Else
                        colPos = reportHeader.IndexOf(columns(countColumn)) + columns(countColumn).Length
                    End If

                    columnInfo(countColumn, 0) = columns(countColumn)
                    columnInfo(countColumn, 1) = colNo
                    columnInfo(countColumn, 2) = colPos

                    colNo = colPos + 1
                Next
                ' now read the values of the report line to populate the port information records

                eventArgs = New ParserProgressEventArgs(sReportLines.Length - 1, m_args.SyncLogGuid)
                For iCurLine = iCurLine To sReportLines.Length - 1

                    ' The comparison is untrimmed, so only a line that is exactly "BOTTOM" ends
                    ' the pass. Skipped empty lines do not advance progress.
                    If sReportLines(iCurLine) = "BOTTOM" Then
                        Exit For
                    ElseIf String.IsNullOrEmpty(sReportLines(iCurLine)) Then
                        Continue For
                    End If
                    Dim newLineDR As DataRow = returnTable.NewRow
                    Try

                        ' Parse dual port card entries.
                        Dim isDualPortCard As Boolean = False
                        For countTextSet As Integer = 0 To columns.GetUpperBound(0)

                            Dim StartIndex As Integer = CInt(columnInfo(countTextSet, 1))
                            Dim Length As Integer = CInt(columnInfo(countTextSet, 2)) - StartIndex
                            Dim TempDataS As String = String.Empty

                            ' A line shorter than the span gives what remains of it. A line ending
                            ' before the span's start leaves that field DBNull.
                            If StartIndex + Length <= sReportLines(iCurLine).Length Then
                                TempDataS = sReportLines(iCurLine).Substring(StartIndex, Length)

                            ElseIf sReportLines(iCurLine).Length >= StartIndex Then
                                TempDataS = sReportLines(iCurLine).Substring(StartIndex)

                            End If

                            If Not String.IsNullOrEmpty(TempDataS) Then

                                newLineDR(countTextSet) = StringManip.RemoveExtraSpaces(TempDataS).Trim

                                If (ColumnCardcde = countTextSet AndAlso StringManip.RemoveExtraSpaces(TempDataS).Trim = "BX27AA") Then
                                    isDualPortCard = True
                                End If
                            End If
                        Next
                        ' This special condition applies only to BX27 linkage card in CS2100.
                        If isDualPortCard = True Then
                            newLineDR.Item(ColumnChannel) = "A"
                            returnTable.Rows.Add(newLineDR)

                            newBXR = returnTable.NewRow
                            ' ItemArray copies every value, including the A channel, which is
                            ' overwritten next.
                            newBXR.ItemArray = newLineDR.ItemArray

                            newBXR.Item(ColumnChannel) = "B"
                            returnTable.Rows.Add(newBXR)
                        Else
                            returnTable.Rows.Add(newLineDR)
                        End If
                    Catch ex As Exception
                        OnParserError(New ApplicationException( _
                            String.Format("Failed to parse line: '{0}'.", _
                                sReportLines(iCurLine)), _
                            ex))
                    End Try

                    IncrementProgress(eventArgs)
                    If CheckShouldCancelSync() Then Return Nothing

                Next
            End If
            ' Changes End - CS2100

            Return returnTable

        End Function

        ''' <summary>
        ''' Returns True and sets exactly one flag when the line opens a DNINV, CFW or QCUST
        ''' section, so the caller skips that header line. DNINV is recognised anywhere in the line.
        ''' QCUST must fill the whole line, with an optional leading "&gt;". Any other line returns
        ''' False and leaves the flags untouched.
        ''' </summary>
        Private Function ReportToggler(ByRef runQCust As Boolean, ByRef runDNINV As Boolean, ByRef runCFW As Boolean, ByVal line As String) As Boolean
            ReportToggler = False

            ' Trying to determine whether we have a line that begins a new report which we want.
            If line.Contains("TABLE: DNINV") Then
                runDNINV = True
                runQCust = False
                runCFW = False

                Return True
            ElseIf Regex.IsMatch(line, "^([\s\w>]+)?TABLE:\sCFW") Then
                runDNINV = False
                runQCust = False
                runCFW = True

                Return True
            ElseIf Regex.IsMatch(line, "^>?(qcust|QCUST)(\s|\w|\d)+$") Then
                runDNINV = False
                runQCust = True
                runCFW = False

                Return True
            End If

        End Function

        ''' <summary>
        ''' Builds configured-set rows from QCUST, DNINV and CFW sections. Each block between
        ''' separator lines is one set. Its rows are collected in primaryButtonInformation and added
        ''' at the end of the block, while unequipped DNINV numbers go to a separate table handed to
        ''' ReserveNumberPlanListings.
        ''' </summary>
        Private Function ParseQCUSTReport(ByVal memStream As MemoryStream) As DataTable
            Dim sReportLines() As String

            Dim sReport As String
            Dim EolCharacters As String
            ' read the report into strings, first as one big mass, to get the eol characters.
            Using srCurReport As New StreamReader(memStream)

                sReport = srCurReport.ReadToEnd()
                EolCharacters = GetEolCharacters(sReport)

                ' Split the report into lines for ease of parsing.
                sReportLines = Regex.Split(sReport, EolCharacters & "\s*99\s*" & EolCharacters)
            End Using

            Dim returnTable As DataTable = GetQCustTable()
            ' This table is never returned; its rows only reach ReserveNumberPlanListings.
            Dim nineLineTable As DataTable = GetDNINVTable()

            ' Create the views of the tables to allow searching for rows
            Dim returnView As New DataView(returnTable, String.Empty, "DN", DataViewRowState.CurrentRows)

            ' This variable will tell us where we are in the report, whether
            ' QCUST primary lines or QCUST secondary lines or all the
            ' next lines have been checked and no error was passed to the
            ' calling method, therefore we want to skip the entire report
            Dim runQcust As Boolean = True
            Dim runDNINV As Boolean = False
            Dim runCFW As Boolean = False
            Dim skipReport As Integer = 0

            'Create a dictionary to hold tuples of currently registered call forwarding entries.
            Dim tupleReference As New Dictionary(Of Integer, String)

            Dim eventArgs As New ParserProgressEventArgs(sReportLines.Length - 1, m_args.SyncLogGuid)
            ' read the values of the report line to populate the configured set information records
            For Each eachReport As String In sReportLines
                ' The line ending is detected again per block, not reused from EolCharacters.
                Dim reportLines() As String = GetReportLines(eachReport)
                Dim primaryButtonInformation As New List(Of DataRow)
                Dim currentLine As String = String.Empty

                Try
                    'Ensure that the state of the previous report does not bleed over to the next report.
                    If runCFW AndAlso Not runQcust AndAlso Not runDNINV Then
                        skipReport = 99
                    Else
                        runQcust = True
                        runDNINV = False
                        runCFW = False
                        skipReport = 0
                    End If

                    Dim lineTwoCCS As String = String.Empty

                    For Each reportLine As String In reportLines

                        currentLine = reportLine

                        ' Lines are trimmed before matching, so every QCUST pattern below starts
                        ' at the line-number prefix.
                        currentLine = currentLine.Trim

                        Dim newCSRecord As DataRow = Nothing
                        Dim isNineLineRecord As Boolean = False

                        Dim dnLineMatch As Match
                        Dim isPrimaryLine As Boolean
                        Dim checkForGroup As Boolean

                        If ReportToggler(runQcust, runDNINV, runCFW, currentLine) Then
                            Continue For
                        End If

                        If lineTwoCCS <> String.Empty Then
                            currentLine = String.Format("{0}{1}{2}", _
                                                         lineTwoCCS, _
                                                         " ", _
                                                         currentLine)
                        End If

                        If runQcust Then
                            If Regex.IsMatch(currentLine, "^1 ") Then
                                dnLineMatch = GetLineOne(currentLine)

                                ' Determine whether this should go into the primary table or the
                                ' destination table and dump it into a variable for further
                                ' processing.
                                If primaryButtonInformation.Count = 0 Then
                                    'Row is new to the new table that is being produced.
                                    newCSRecord = returnTable.NewRow
                                    ' only set this for ones on the DN report
                                    isPrimaryLine = True
                                Else
                                    newCSRecord = primaryButtonInformation(0)
                                End If
                            ElseIf Regex.IsMatch(currentLine, "^[23] ") Then
                                dnLineMatch = GetLineTwoAndThree(currentLine)
                                newCSRecord = primaryButtonInformation(0)
                                newCSRecord.Item("KEY") = 0
                                newCSRecord.Item(ConfiguredSet.SUSPEND_STATE.ToString()) = 0
                            ElseIf Regex.IsMatch(currentLine, "^4 ") Then
                                GetLineFour(currentLine, primaryButtonInformation(0))
                                Continue For
                            ElseIf Regex.IsMatch(currentLine, "^[5-7] ") Then
                                dnLineMatch = GetLinesFiveThroughSeven(currentLine)

                                ' Key 1 is the primary set itself. Any other key starts a new
                                ' button row seeded from the primary row's first six columns.
                                If Integer.Parse(dnLineMatch.Groups("KEY").Value) = 1 Then

                                    newCSRecord = primaryButtonInformation(0)
                                Else
                                    'Row is new to the new table that is being produced.
                                    newCSRecord = returnTable.NewRow

                                    ' Most of the information is the same for all lines, so bulk load the common data.
                                    FillRowWithValuesFromPrimary(primaryButtonInformation(0), _
                                                                 newCSRecord)
                                    isPrimaryLine = True

                                End If
                                ' This field does not come in on this report, so clear out all data.
                                newCSRecord.Item(ConfiguredSet.SUSPEND_STATE.ToString()) = 0
                            ElseIf Regex.IsMatch(currentLine, "^9 ") Then
                                dnLineMatch = GetLineNine(currentLine)
                                newCSRecord = primaryButtonInformation(primaryButtonInformation.Count - 1)
                            ElseIf Regex.IsMatch(currentLine, "^10 ") Then
                                dnLineMatch = GetLineTen(currentLine)

                                Dim keyForThisLine As Integer = Integer.Parse(dnLineMatch.Groups("KEY").Value)
                                For Each btnCont As DataRow In primaryButtonInformation
                                    ' KEY holds text, since the columns are untyped, so CInt
                                    ' converts before comparing. A key with no row yet starts a
                                    ' new button row.
                                    If keyForThisLine = CInt(btnCont("KEY")) Then
                                        newCSRecord = btnCont
                                        Exit For
                                    End If
                                Next

                                If newCSRecord Is Nothing Then
                                    newCSRecord = returnTable.NewRow
                                    ' Most of the information is the same for all lines, so bulk load the common data.
                                    FillRowWithValuesFromPrimary(primaryButtonInformation(0), _
                                                                 newCSRecord)
                                    isPrimaryLine = True
                                End If

                                ' for switch sync of Number Plan, we need to check for groups to populate primary grp fields.
                                checkForGroup = True
                            ElseIf Regex.IsMatch(currentLine, "^17 ") Then
                                dnLineMatch = GetLineSeventeen(currentLine)

                                'Row is new to the new table that is being produced.
                                newCSRecord = returnTable.NewRow
                                isPrimaryLine = True

                                If dnLineMatch.Groups.Count = 1 Then
                                    Continue For
                                Else
                                    ' clear this rule from the class level variable as we already stored it in the record
                                    lineTwoCCS = String.Empty
                                End If
                            ElseIf Regex.IsMatch(currentLine, "^23 ") Then
                                dnLineMatch = GetLineTwentyThree(currentLine)
                                newCSRecord = primaryButtonInformation(0)

                            ElseIf Regex.IsMatch(currentLine, "^24 ") Then
                                dnLineMatch = GetLineTwentyFour(currentLine)
                                newCSRecord = primaryButtonInformation(0)

                            Else
                                'If execution makes it's way here then this is a line that we are uninterested in.
                                Continue For

                            End If
                        ElseIf runDNINV Then
                            'This short circut check is necessary to avoid the physical structure of dninv

                            If Regex.IsMatch(currentLine, "^(\s{5})?[\d]{3}\s{5}[\d]{3}\s{7}[\d]{4}[A-Za-z\s0-9.]+") Then
                                dnLineMatch = GetDNINVLine(currentLine)

                            ElseIf Regex.IsMatch(currentLine, "^[\d]{3}\s[\d]{3}\s[\d]{4}\s[10-99A-Za-z\s0-9.]+") Then
                                ' Parse DNINV entries for SL100 Switch Sync
                                dnLineMatch = GetDNINVLineSL100(currentLine)

                            Else
                                ' Move to next entry if the current entry does not match the expected DNINV entry format.
                                Continue For

                            End If

                            'Given the pratical format of DNINV physical lines this is a fake isPrimaryLine
                            isPrimaryLine = True

                            'Determine if a record is unequipped for processing into the table.
                            If dnLineMatch.Groups("DNRESULT").Value.Contains("UNDN") Then
                                ' UNDN numbers go to the nine-line table, which has no LCC or SNPA
                                ' columns.
                                newCSRecord = nineLineTable.NewRow()
                                isNineLineRecord = True
                            Else
                                'Row is new to the new table that is being produced.
                                newCSRecord = returnTable.NewRow
                                newCSRecord.Item(ConfiguredSet.LCC.ToString()) = "IBN"
                                'Assign the NPA of the button just matched.
                                newCSRecord.Item(ConfiguredSet.SNPA.ToString()) = _
                                    dnLineMatch.Groups("AREACODE").Value
                            End If

                            'Assign the DN of the line just matched.
                            newCSRecord.Item(ConfiguredSet.DN.ToString()) = _
                                dnLineMatch.Groups("OFCODE").Value + dnLineMatch.Groups("STNCODE").Value

                            newCSRecord.Item(ConfiguredSet.DNRESULT.ToString) = _
                                    dnLineMatch.Groups("DNRESULT").Value

                            If dnLineMatch.Groups("DNRESULT").Value.Contains("BLDN") OrElse _
                               dnLineMatch.Groups("DNRESULT").Value.Contains("ISDN") Then
                                isPrimaryLine = False
                            End If

                            ' A DNINV row stays primary only if DNRESULT holds a LEN-shaped entry,
                            ' an MDN/IMC MCA/SCA entry or IHC, and no "H n n" entry. BLDN and ISDN
                            ' results were already excluded above.
                            If Not (Not Regex.IsMatch(dnLineMatch.Groups("DNRESULT").Value, "\w+\s{1,5}\d{2}\s\d\s\d{2}\s\d{2}") AndAlso
                                    Not Regex.IsMatch(dnLineMatch.Groups("DNRESULT").Value, "(\s+)?(MDN|mdn|IMC|imc)\s+(MCA|mca|SCA|sca)\s+\d{1,2}\s+\d") AndAlso
                                    Not Regex.IsMatch(dnLineMatch.Groups("DNRESULT").Value, "IHC")) OrElse
                                Regex.IsMatch(dnLineMatch.Groups("DNRESULT").Value, "(\s+)?H(\s+)\d{1,4}(\s+)\d{1,2}") Then

                                isPrimaryLine = False
                            End If

                            ' In the first DNINV layout, DNRESULT keeps its leading whitespace, so
                            ' an LC at its start still matches this pattern.
                            If Regex.IsMatch(dnLineMatch.Groups("DNRESULT").Value, "\s+LC\s+\d+") Then
                                Dim lcMatch As Match = Regex.Match(dnLineMatch.Groups("DNRESULT").Value, "\s+LC\s+(?<TUPLE>\d+)")
                                Dim tupleNum As Integer = CInt(lcMatch.Groups("TUPLE").Value.Trim)
                                If tupleReference.ContainsKey(tupleNum) Then
                                    newCSRecord.Item(ConfiguredSet.FORWARDDN.ToString()) = tupleReference(tupleNum)
                                End If
                            End If
                        ElseIf runCFW Then
                            ' The tuple test runs before the entry test. Any line whose last six
                            ' characters are digits or spaces is therefore taken as a tuple
                            ' header.
                            If Regex.IsMatch(currentLine, "(\s|\d){6}$") Then
                                dnLineMatch = GetCFWTupleLine(currentLine)
                                skipReport = CInt(dnLineMatch.Groups("tuple").Value.Trim)

                            ElseIf Regex.IsMatch(currentLine, "^\w{3}\s\w\s\d{3}\s\d{4,10}\s\d{4,10}(\d|\w|_|\s)+$") Then

                                dnLineMatch = GetRegCFWLine(currentLine)

                                Dim fwdDN As String = dnLineMatch.Groups("forwardDn").Value.Trim
                                If Not tupleReference.ContainsKey(skipReport) Then
                                    tupleReference.Add(skipReport, fwdDN)
                                End If

                                isPrimaryLine = False
                            End If
                            ' CFW lines only feed tupleReference and never produce rows.
                            Continue For
                        Else
                            Continue For

                        End If
                        'Ensure that there are matched elements
                        If dnLineMatch.Groups.Count = 1 Then

                            Throw New FormatException("Regular expression failed to evaluate report line")

                        Else ' The regex made a match against the line of cs2100 text.

                            'A DataRow is least posibly at this point either CS Data or Nine Line Data.
                            LoadLineWithDataFromMatch(newCSRecord, dnLineMatch, checkForGroup)

                            If isPrimaryLine Then
                                If runDNINV AndAlso isNineLineRecord Then
                                    'If this condition is true it is a nine-line record
                                    nineLineTable.Rows.Add(newCSRecord)
                                Else
                                    If runDNINV Then
                                        ' DNINV rows have no LEN of their own and get the
                                        ' placeholder "XX".
                                        If newCSRecord.Item(ConfiguredSet.LEN.ToString) Is DBNull.Value Then
                                            newCSRecord.Item(ConfiguredSet.LEN.ToString) = "XX"
                                        End If
                                    End If
                                    If newCSRecord.Item(ConfiguredSet.KEY.ToString) Is DBNull.Value Then
                                        newCSRecord.Item(ConfiguredSet.KEY.ToString) = 0
                                    End If
                                    ' the primary extension is actually always the DN as all things come in on their own line for CS2100.
                                    newCSRecord.Item(ConfiguredSet.PrimaryExtension.ToString) = newCSRecord.Item(ConfiguredSet.DN.ToString)

                                    'Add the DataRow to the primaryButtonInformation collection.
                                    primaryButtonInformation.Add(newCSRecord)
                                    isPrimaryLine = False
                                End If
                            End If
                        End If

                        'Setting newCSRecord to the NULL reference prevent influence further down
                        'the line by a subsequent record that fails to match by the regex.
                        newCSRecord = Nothing

                        checkForGroup = False
                    Next

                    reportLines = Nothing

                    ' Rows reach returnTable only here, after the whole block has parsed. A block
                    ' that throws part way therefore contributes no rows, and rows whose LCC is
                    ' still DBNull are dropped.
                    For Each Line As DataRow In primaryButtonInformation
                        If Not Line.Item(ConfiguredSet.LCC.ToString()) Is DBNull.Value Then

                            'Initialize the KEY_CHANNEL field
                            Line.Item(ConfiguredSet.KEY_CHANNEL.ToString()) = 0

                            ' KEY_CHANNEL is 1 only for ISDNKSET sets and 0 for every other row
                            ' added.
                            If (Line.Item(ConfiguredSet.LCC.ToString()).ToString = "ISDNKSET") Then
                                Line.Item(ConfiguredSet.KEY_CHANNEL.ToString()) = 1
                            End If
                            returnTable.Rows.Add(Line)
                        End If
                    Next
                Catch ex As Exception
                    OnParserError(New ApplicationException( _
                                 String.Format("Failed to parse line: '{0}'.", _
                                     currentLine), _
                                 ex))
                Finally
                    primaryButtonInformation.Clear()
                End Try

                ' Progress advances once per block, against a total of block count minus one.
                IncrementProgress(eventArgs)
                If CheckShouldCancelSync() Then Return Nothing
            Next

            ' Runs once, after every block, with all unequipped numbers gathered.
            ReserveNumberPlanListings(nineLineTable)

            Return returnTable

        End Function

        ''' <summary>
        ''' Derived processing is to be done here in the custom processing.
        ''' </summary>
        ''' <param name="markAsReservedTable">The table needing to be processed.</param>
        ''' <remarks>
        ''' Default action is to do nothing.</remarks>
        Protected Overridable Sub ReserveNumberPlanListings(ByVal markAsReservedTable As DataTable)

            'Nothing initiates in the base class method.

        End Sub

        ''' <summary>
        ''' Columns follow ConfiguredSet in declaration order, with MADN last.
        ''' FillRowWithValuesFromPrimary copies by position, so reordering the enum changes what
        ''' button rows inherit.
        ''' </summary>
        Private Function GetQCustTable() As DataTable

            ' create the return table
            Dim returnTable As New DataTable
            'The following For Loop is consistent with the current style taken
            'when handling enumeration values in other parts of CAIRS.
            For Each field As String In _
                [Enum].GetNames(GetType(Unique.CAIRS.Common.Schema.Utility.SwitchReportFields.CS2100.ConfiguredSet))
                returnTable.Columns.Add(field)
            Next
            ' add extra column to denote a DN is a primary DN of a group for future processes
            returnTable.Columns.Add("MADN")

            Return returnTable

        End Function

        ''' <summary>
        ''' LoadLineWithDataFromMatch fills columns by matching group names, so these names must
        ''' equal the DNINV regex group names.
        ''' </summary>
        Private Function GetDNINVTable() As DataTable

            ' create the return table
            Dim returnTable As New DataTable


            returnTable.Columns.Add("AREACODE")
            returnTable.Columns.Add("OFCODE")
            returnTable.Columns.Add("STNCODE")
            returnTable.Columns.Add("DNRESULT")
            returnTable.Columns.Add("DN")

            ' add extra column to denote a DN is a primary DN of a group for future processes
            returnTable.Columns.Add(ConfiguredSet.PrimaryExtension.ToString)

            Return returnTable

        End Function

        Private Function GetLineOne(ByVal line As String) As Match

            'The LEN (or the LTID) is extracted from the beginning of the line, the LCC, PADGRP,
            'card code and ground are then parsed from the rest of the line.

            Return Regex.Match(line, "^1\s" & _
                                         "((?<LEN>\w{2,4}\s\d{2}\s\d\s\d{2}\s\d{2})|" & _
                                         "(?<LTID>[\w]+\s[\d]+))" & _
                                         "([\.\s\w/-]*)\s" & _
                                         "(?<LCC>\w{3,8})\s+" & _
                                         "(?<PADGRP>\w+)\s+" & _
                                         "(?<CARDCODE>\w{6})\s+" & _
                                         "(?<GND>[YN])( *)$")

        End Function

        Private Function GetLineTwoAndThree(ByVal line As String) As Match

            Return Regex.Match(line, "^[23]\s(?<DN>\d{7,10})\s+(?<CUSTGRP>\w+)\s+(?<SUBGRP>\d{1,2})\s+(?<NCOS>\d{1,3})\s+(?<SNPA>\d{3})(\s+(?<MADN>\w+)\s+[YN]\s+(?<PRIMARY>[YN]))?")
        End Function

        Private Sub GetLineFour(ByVal line As String, ByVal primaryRecord As DataRow)
            Dim KSMOH_String As String = " KSMOH "

            Dim HOLD_QUEUE_String_One As String = " 64 "
            Dim HOLD_QUEUE_String_Two As String = " 63 "

            'TEMP $HOLD_QUEUE M536 MSL 64
            'The stanard for the NT SL100 would be M521 MSL 02
            'If there is a MSL number it could have an extension to the standard entry.
            Dim ADDON_String As String = "((?<ADDON>M\w+\sM\w+)|(?<ADDON>\w+))\s(?<ADDONCOUNT>\d)|(?<ADDON>M536)"

            'The ring type is FH, FL, SH or SL.
            Dim RING_TYPE_String As String = " (?<RING_TYPE>[FS][HL]) "

            Dim addOnDeciphered As String = String.Empty
            Dim addonCountDeciphered As Integer = 1

            ' A 63 or 64 token is stored as ADDON "64" with count 1.
            If Regex.IsMatch(line, HOLD_QUEUE_String_One) OrElse Regex.IsMatch(line, HOLD_QUEUE_String_Two) Then
                addOnDeciphered = "64"

            ElseIf Regex.IsMatch(line, ADDON_String) Then
                ' The line indicates that a MSL exists.
                Dim addonmatch As Match = Regex.Match(line, ADDON_String)
                addOnDeciphered = addonmatch.Groups("ADDON").Value
                ' M536 carries no count digit and keeps the default count of 1. Other add-ons take
                ' the single digit that follows them.
                If Not addOnDeciphered.Trim.ToUpper = "M536" Then
                    addonCountDeciphered = Integer.Parse(addonmatch.Groups("ADDONCOUNT").Value)
                End If
            End If

            If Not String.IsNullOrEmpty(addOnDeciphered) Then
                'even though ADDON behaves like miscellaneous options, we
                ' are segregating the value from misc options for easy
                ' search and comparison. note, this only applies to sets that
                ' have add-ons which are considered hunt groups.
                primaryRecord.Item("ADDON") = addOnDeciphered
                primaryRecord.Item("ADDONCOUNT") = addonCountDeciphered
            End If


            ' The patterns need a space on both sides, and the line was trimmed, so a KSMOH or
            ' ring type at the very start or end of the line is not seen.
            If Regex.IsMatch(line, KSMOH_String) Then
                'This entry in miscopts is put into the OPTIONS field.
                If primaryRecord.Item("OPTIONS") Is DBNull.Value Then
                    primaryRecord.Item("OPTIONS") = "KSMOH"
                Else
                    primaryRecord.Item("OPTIONS") = Convert.ToString(primaryRecord.Item("OPTIONS")) & " KSMOH"
                End If
            End If
            ' updated as part of CAIRS 3.0 to put data in a different slot. Since Additional Info section was meant for additional freetext
            ' and it is shared with the general options
            If Regex.IsMatch(line, RING_TYPE_String) Then
                Dim ringFlagExists As Match = Regex.Match(line, RING_TYPE_String)
                primaryRecord.Item(ConfiguredSet.RING_TYPE.ToString) = ringFlagExists.Groups("RING_TYPE").Value
            End If

        End Sub

        Private Function GetLinesFiveThroughSeven(ByVal line As String) As Match
            Return Regex.Match(line, "^[5-7]\s(?<KEY>\d{1,3})\s+(?<DN>\d{7,10})\s+(?<CUSTGRP>\w+)\s+(?<SUBGRP>\d{1,2})\s+(?<NCOS>\d{1,3})\s+(?<SNPA>\d{3})(\s+[YN]\s+(?<MADN>\w+)\s+.\s+(?<PRIMARY>[YN]))?")
        End Function

        Private Function GetLineNine(ByVal line As String) As Match

            ' the regex used here extracts the options that are extended from the previous line

            Return Regex.Match(line, "^9\s(?<OPTIONS>[\w $]+)")

        End Function

        Private Function GetLineTen(ByVal line As String) As Match
            ' The range "!-/" in the class admits every punctuation character from "!" through
            ' "/".
            Return Regex.Match(line, "^10\s(?<KEY>\d{1,3})\s(?<OPTIONS>[\w, !-/ $]+)")

        End Function

        Private Function GetLineSeventeen(ByVal line As String) As Match
            'Extracts the LTID and the LEN from the line.

            Return Regex.Match(line, "^17\s(?<LTID>[\w]+\s[\d]+)[\w \$]+(?<LEN>(\w{4}\s{2}\d{2}\s\d\s\d{2}\s\d{2})|(\w{3}\s{3}\d{2}\s\d\s\d{2}\s\d{2})|(\w{2}\s{4}\d{2}\s\d\s\d{2}\s\d{2}))[\w \$]+")

        End Function

        Private Function GetLineTwentyThree(ByVal line As String) As Match

            Dim SPSinfoExists As String

            ' Load 16 reports carry first and last name fields and looser spacing. Other loads
            ' require SIP_PACKAGE. Either way the whole body is optional, so a bare "23 " line
            ' still matches.
            If m_args.SoftwareLoad.SoftwareLoad = SwitchSoftwareLoad.Nortel2100.TwoK_Load16.ToString Then
                SPSinfoExists = "^23\s" & _
                "(SIP_CLIENT_TYPE:\s(?<SIP_CLIENT_TYPE>.+)\s" & _
                "(SIP_GROUP_DN:\s(?<SIP_GROUP_DN>.+)\s)?" & _
                "SIP_EP_NAME:\s(?<SIP_EP_NAME>\w{4}/\d{3}/\d/\d{4})\s" & _
                "SIP_VMG_NAME:\s(?<SIP_VMG_NAME>.+)\s?" & _
                "SIP_FIRST_NAME:\s(?<SIP_FIRST_NAME>.+)\s?" & _
                "SIP_LAST_NAME:\s(?<SIP_LAST_NAME>.+)\s?" & _
                "SIP_DN:\s(?<SIP_DN>\w+)\s" & _
                "SIP_TIMEZONE:\s(?<SIP_TIMEZONE>.+)\s?" & _
                "SIP_LOCATION:\s(?<SIP_LOCATION>.+)\s?" & _
                "SIP_URI:\s(?<SIP_URI>[^:;,\$\+=&\?\/]+)\s" & _
                "(SIP_SUBDOMAIN:\s(?<SIP_SUBDOMAIN>[\w\.]+))?\s?" & _
                "(SIP_GROUP_TYPE:\s(?<SIP_GROUP_TYPE>.+)\s)?" & _
                "SIP_OPTIONS:\s(?<SIP_OPTIONS>.+))?"

            Else
                SPSinfoExists = "^23\s" & _
                   "(SIP_CLIENT_TYPE:\s(?<SIP_CLIENT_TYPE>.+)\s" & _
                "(SIP_GROUP_DN:\s(?<SIP_GROUP_DN>\w+)\s)?" & _
                "SIP_EP_NAME:\s(?<SIP_EP_NAME>\w{4}/\d{3}/\d/\d{4})\s" & _
                "SIP_VMG_NAME:\s(?<SIP_VMG_NAME>.+)\s" & _
                "SIP_DN:\s(?<SIP_DN>\w+)\s" & _
                "SIP_TIMEZONE:\s(?<SIP_TIMEZONE>.+)\s" & _
                "SIP_LOCATION:\s(?<SIP_LOCATION>.+)\s" & _
                "SIP_PACKAGE:\s(?<SIP_PACKAGE>.+)\s" & _
                "SIP_URI:\s(?<SIP_URI>[^:;,\$\+=&\?\/]+)\s" & _
                "(SIP_SUBDOMAIN:\s(?<SIP_SUBDOMAIN>[\w\.]+))?\s*" & _
                "(SIP_GROUP_TYPE:\s(?<SIP_GROUP_TYPE>\w+))?)?"
            End If

            Return Regex.Match(line, SPSinfoExists)
        End Function

        Private Function GetLineTwentyFour(ByVal line As String) As Match
            'Sub-note: This does not always need to be placed in the primary configured set

            Dim CICMInfoExists As String = "^24\s(CICM_USER:\s(?<CICM_USER>.+)\s+Profile:\s(?<PROFILE>.+)\s+Enterprise:\s(?<ENTERPRISE>.+)\s*)?"
            Return Regex.Match(line, CICMInfoExists)

        End Function

        Private Function GetDNINVLine(ByVal line As String) As Match
            Return Regex.Match(line, "^(\s{5})?(?<AREACODE>[\d]{3})\s{5}(?<OFCODE>[\d]{3})\s{7}(?<STNCODE>[\d]{4})(?<DNRESULT>\s+[A-Za-z\s0-9._]+)")
        End Function

        Private Function GetDNINVLineSL100(ByVal line As String) As Match
            ' NORTEL SL100
            ' Regex to parse the line with DNINV entries.
            Return Regex.Match(line, "^(?<AREACODE>[\d]{3})\s(?<OFCODE>[\d]{3})\s(?<STNCODE>[\d]{4})\s(?<DNRESULT>[10-99A-Za-z\s0-9._]+)")
        End Function

        Private Function GetCFWTupleLine(ByVal line As String) As Match
            Return Regex.Match(line, "\s{0,5}(?<tuple>\d{0,6})")
        End Function

        Private Function GetRegCFWLine(ByVal line As String) As Match
            'Due to a inconsistency in a report we must now use a non-anchored match for the end of cfw line information
            'to ensure that the regex properly matches and parses the entry.
            Return Regex.Match(line, "^\w{3}\s\w\s\d{3}\s(?<extension>\d{4,10})\s(?<forwardDn>\d{4,10})(?<rteInfo>(\d|\w|_|\s)+$)")
        End Function

        ''' <summary>
        ''' For every column, writes the regex group of the same name when that group is non-empty.
        ''' A name with no group reads as empty, so the column is left untouched. OPTIONS is
        ''' appended to, not replaced, and MADN receives the PRIMARY flag rather than the MADN
        ''' group.
        ''' </summary>
        Private Sub LoadLineWithDataFromMatch(ByVal record As DataRow, _
                                              ByVal m As Match, _
                                              ByVal checkForGroup As Boolean)

            Dim table1 As DataTable = record.Table
            Dim table2 As DataTable = record.Table

            'Loop over the table that holds the configured set information fields
            For countField As Integer = 0 To table1.Columns.Count - 1

                'if we have a group in the OPTIONS field, we need to separate it out
                ' if we didnt load in a record from the primary before, doing it this way
                ' allows us to assume we can take the value out of the first options field.
                If m.Groups(table1.Columns(countField).ColumnName).Value <> String.Empty Then
                    ' Only the QCUST table has OPTIONS, so the CPU, INT, ACD and name columns used
                    ' here must exist on that table. Only one of CPU, GIC/GIAC or ACD is split out
                    ' per line, in that priority.
                    If table1.Columns(countField).ColumnName = "OPTIONS" AndAlso _
                        checkForGroup Then
                        Dim CurrOpts As String = m.Groups(table1.Columns(countField).ColumnName).Value.TrimStart

                        If CurrOpts.Contains("CPU ") Then
                            Dim pattern As String = "CPU\s(?<CPUGRP>\w{3,4}\s\d{2}\s\d\s\d{2}\s\d{2})\s(?<CPUOPTS>.*)$"
                            ' "CPU ABCD 01 2 03 04 OPT1" gives CPU "ABCD 01 2 03 04" and
                            ' CPU_OPTIONS "OPT1".
                            Dim cpuData As Match = Regex.Match(CurrOpts, pattern)
                            record.Item("CPU") = cpuData.Groups("CPUGRP").Value.Trim
                            record.Item("CPU_OPTIONS") = cpuData.Groups("CPUOPTS").Value.Trim
                            Dim remainingdata As String = Regex.Replace(CurrOpts, pattern, "")
                            CurrOpts = Regex.Replace(remainingdata, "\s*CPU\s*", "")
                        ElseIf CurrOpts.Contains("GIC ") OrElse CurrOpts.Contains("GIAC ") Then
                            Dim pattern As String = "(GIC|GIAC)\s+(?<INTGRP>\w+)(?<INTOPTS>.*)"
                            Dim intData As Match = Regex.Match(CurrOpts, pattern)

                            Dim currentIntGrp As String = Trim(record.Item("INT").ToString)
                            Dim currentIntOpts As String = Trim(record.Item("INT_OPTIONS").ToString)

                            record.Item("INT") = intData.Groups("INTGRP").Value.Trim

                            Dim intOptionsStr As String = intData.Groups("INTOPTS").Value.Trim

                            If Not currentIntGrp = String.Empty Then
                                ' An existing INT group is demoted into INT_OPTIONS after a bar.
                                ' With INT "ABC", INT_OPTIONS "X" and new text "GIC DEF Y", the
                                ' result is INT "DEF" and INT_OPTIONS "Y|ABC X".
                                intOptionsStr += String.Format("|{0}", currentIntGrp)
                            End If

                            If Not currentIntOpts = String.Empty Then
                                intOptionsStr += String.Format(" {0}", currentIntOpts)
                            End If

                            record.Item("INT_OPTIONS") = intOptionsStr

                            ' INTOPTS runs to the end of the text, so everything from GIC or GIAC
                            ' onward leaves CurrOpts.
                            Dim remainingdata As String = Regex.Replace(CurrOpts, pattern, "")
                            CurrOpts = Regex.Replace(remainingdata, "\s*(GIC|GIAC)\s*", "")
                        ElseIf CurrOpts.Contains("ACD ") Then
                            Dim pattern As String = "ACD\s(?<ACDGRP>[^ ]+)(?<ACDOPTS>.*)$"
                            Dim acdgrp As Match = Regex.Match(CurrOpts, pattern)
                            record.Item("ACD") = acdgrp.Groups("ACDGRP").Value.Trim
                            record.Item("ACD_OPTIONS") = acdgrp.Groups("ACDOPTS").Value.Trim
                            Dim remainingdata As String = Regex.Replace(CurrOpts, pattern, "")
                            CurrOpts = remainingdata
                        End If

                        DoMiscOptionFunctionality(CurrOpts, record)

                        If Not record.Item(countField) Is DBNull.Value Then
                            record.Item(countField) = record.Item(countField).ToString + " " + CurrOpts
                        Else
                            record.Item(countField) = CurrOpts
                        End If
                    ElseIf table1.Columns(countField).ColumnName = "MADN" Then      'code added to generate MADN indifferently if a primary exists or not
                        record.Item(countField) = m.Groups("PRIMARY").Value
                    Else
                        If table1.Columns(countField).ColumnName = "OPTIONS" Then

                            Dim tempS As String = m.Groups(table1.Columns(countField).ColumnName).Value.TrimStart

                            DoMiscOptionFunctionality(tempS, record)

                            'If empty set record value to tempS. Else set record value to currentvalue + tempS.
                            If record.Item(countField) Is DBNull.Value Then
                                record.Item(countField) = tempS
                            Else
                                record.Item(countField) = record.Item(countField).ToString + " " + tempS
                            End If

                        Else
                            'The remainder of the options are simply loaded directly to the table
                            record.Item(countField) = StringManip.RemoveExtraSpaces(m.Groups(table1.Columns(countField).ColumnName).Value)
                        End If
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Does miscellaneous find and replace based on strings in report text.
        ''' </summary>
        ''' <param name="options"></param>
        ''' <param name="record"></param>
        ''' <remarks></remarks>
        Private Sub DoMiscOptionFunctionality(ByRef options As String, ByVal record As DataRow)
            If options.Contains("SUS ") Then
                record.Item("SUSPEND_STATE") = 1
                options = Regex.Replace(options, "SUS\s?", "")
            End If

            ' Each name pattern runs to the end of the string, so the name and any text after it
            ' are taken and removed together. The check runs before NAME24, which "NAME " does not
            ' match.
            If options.Contains("NAME ") Then
                'Name removal
                Dim delMe1 As String = "NAME PUBLIC PRIVATE" 'removing extra data until it is determined what to do with it
                Dim publicName As String = "NAME PUBLIC (?<PUB_NAME>.+)"
                Dim privateName As String = "NAME (PRIVATE )?(?<PRIV_NAME>.+)"

                If Regex.IsMatch(options, delMe1) Then
                    options = Regex.Replace(options, delMe1, "")
                ElseIf Regex.IsMatch(options, publicName) Then
                    Dim nameMatch As Match = Regex.Match(options, publicName)
                    record.Item(ConfiguredSet.PUBLIC_DISPLAY_NAME.ToString) = nameMatch.Groups("PUB_NAME").Value
                    options = Regex.Replace(options, publicName, "")
                ElseIf Regex.IsMatch(options, privateName) Then
                    Dim nameMatch As Match = Regex.Match(options, privateName)
                    'The private name is not attached to the PUBLIC_DISPLAY_NAME field, it is only
                    'stored in the PRIVATE_DISPLAY_NAME field.
                    record.Item(ConfiguredSet.PRIVATE_DISPLAY_NAME.ToString) = nameMatch.Groups("PRIV_NAME").Value
                    options = Regex.Replace(options, privateName, "")
                End If

            End If

            If options.Contains("NAME24 ") Then
                Dim nameMatch As Match = Regex.Match(options, "NAME24 (?<LONG_NAME>.+)")
                record.Item(ConfiguredSet.LONG_DISPLAY_NAME.ToString) = nameMatch.Groups("LONG_NAME").Value
                options = Regex.Replace(options, "NAME24 (?<LONG_NAME>.+)", "")
            End If

            Dim AudibleNotificationMSR As String = "AUD [YN] SIMRING"
            Dim AudibleNotificationNSC As String = "AUD [YN] NSC"


            If Regex.IsMatch(options, AudibleNotificationMSR) OrElse _
               Regex.IsMatch(options, AudibleNotificationNSC) Then

                ' Every "AUD Y " or "AUD N " is removed, once SIMRING or NSC follows any of them.
                options = Regex.Replace(options, "AUD [YN] ", "")
            End If

            Dim CFBA As String = "CFBD "

            If Regex.IsMatch(options, CFBA) Then

                ' CFBD is expanded into its two options, CFB and CFD.
                options = Regex.Replace(options, "CFBD ", "CFB CFD ")
            End If

        End Sub

        Private Sub FillRowWithValuesFromPrimary(ByVal primaryRow As DataRow, ByVal newButton As DataRow)
            Dim table As DataTable = primaryRow.Table

            ' Only the first six columns, in ConfiguredSet order, are copied. Everything else on
            ' the new button row starts as DBNull.
            For position As Integer = 0 To 5 Step 1
                newButton(position) = primaryRow(position)
            Next

        End Sub

#Region "Parse Listing Reports"

        Private Function ParseNumberPlanListingReport(ByVal memStream As MemoryStream) As DataTable

            ' The table's columns come from the report header, so AREACODE, OFCCODE and STNCODE
            ' must be header words; otherwise each line's assignment throws and is logged. Rows
            ' from the header pass stay in the table.
            Dim returnTable As DataTable = ParseCS2100Table(memStream)
            If returnTable Is Nothing Then Return Nothing

            ' ParseCS2100Table read the stream to its end, so the position must be reset before
            ' reading it again.
            memStream.Position = 0                                  'Reset memory stream position because change was made. 
            Dim srlist As New StreamReader(memStream)
            Dim slist As String = srlist.ReadToEnd()
            Dim slistlines() As String = GetReportLines(slist)
            Dim iCurlistLine As Integer = 0

            For iCurlistLine = 0 To slistlines.Length - 1
                ' The listing starts after the first line containing "REPORT" and stops at a line
                ' containing "TOTAL". Without a REPORT line, no listing rows are read.
                If (Regex.IsMatch(slistlines(iCurlistLine), ("REPORT"))) Then               'unique detail 
                    iCurlistLine = iCurlistLine + 1
                    Exit For
                End If
            Next
            'Adjusted string parsed to account for the newly acquired DN that is more than 6 digits.

            Dim listregexsort As String = "(?<DN>\d{4,10})"

            Dim listeventArgs As New ParserProgressEventArgs(slistlines.Length - 1, m_args.SyncLogGuid)

            For iCurlistLine = iCurlistLine To slistlines.Length - 1
                If (slistlines(iCurlistLine).ToString.Contains("TOTAL")) Then

                    Exit For
                End If
                Dim newlistDR As DataRow = returnTable.NewRow
                ' Takes the first run of 4 to 10 digits anywhere in the line.
                Dim listtempmatch As Match = Regex.Match((slistlines(iCurlistLine).Trim), listregexsort)
                Dim strdn As String = listtempmatch.Groups("DN").Value

                Try

                    If (strdn = "") Then
                        Throw New FormatException("Regular expression failed to evaluate report line")
                    End If

                    Dim totlength As Integer = strdn.Length

                    ' Digits are split from the right. "1234567890" gives AREACODE "123", OFCCODE
                    ' "456" and STNCODE "7890". "567890" gives OFCCODE "56", and a four-digit
                    ' value sets only STNCODE.
                    If (totlength <= 10 AndAlso totlength > 7) Then
                        newlistDR.Item("AREACODE") = strdn.Substring(0, totlength - 7)
                    End If

                    If (totlength <= 10 AndAlso totlength >= 7) Then
                        newlistDR.Item("OFCCODE") = strdn.Substring((totlength - 7), 3)
                    ElseIf (totlength < 7 AndAlso totlength > 4) Then
                        newlistDR.Item("OFCCODE") = strdn.Substring(0, (totlength - 4))
                    End If

                    newlistDR.Item("STNCODE") = strdn.Substring((totlength - 4), 4)

                    returnTable.Rows.Add(newlistDR)

                Catch ex As Exception
                    OnParserError(New ApplicationException( _
                        String.Format("Failed to parse line: '{0}'.", _
                            slistlines(iCurlistLine)), _
                        ex))
                End Try

                IncrementProgress(listeventArgs)
                If CheckShouldCancelSync() Then Return Nothing

            Next

            Return returnTable
        End Function

#End Region

        ''' <summary>
        ''' Determines if a report's lines use CRLF, LFCR, CR, or LF as the End of Line
        ''' delimiter and returns the best match.
        ''' </summary>
        ''' <param name="fileContents">Switch report contents.</param>
        ''' <returns>String to be used by GetReportLines() to process a report's contents.</returns>
        ''' <remarks></remarks>
        Private Function GetEolCharacters(ByVal fileContents As String) As String

            'Searches for a CRLF edge case.
            If Regex.IsMatch(fileContents, "\r\n") OrElse Regex.IsMatch(fileContents, "\n\r") Then

                'Establishing count for each possible EOL character sequence.
                Dim crlfCount As Integer = Regex.Matches(fileContents, "\r\n").Count
                ' Counting both orders settles which one is real. "a\r\nb\r\nc" has two CRLF and
                ' one LFCR (between the breaks), so CRLF wins. A tie returns "\n\r".
                Dim lfcrCount As Integer = Regex.Matches(fileContents, "\n\r").Count

                'Which one is more frequent?
                If crlfCount > lfcrCount Then
                    ' The return values are regex escape text (backslash r, backslash n), not the
                    ' control characters themselves. Callers must pass them to Regex.Split or
                    ' Regex patterns, never to String.Split.
                    Return "\r\n"
                Else
                    Return "\n\r"
                End If

            Else

                'Establishing count for each possible EOL character sequence.
                Dim crCount As Integer = Regex.Matches(fileContents, "\r").Count
                ' When no line break is present at all, both counts are 0 and "\n" is returned, so
                ' the whole text becomes one line.
                Dim lfCount As Integer = Regex.Matches(fileContents, "\n").Count

                'Which one is more frequent?
                If crCount > lfCount Then
                    Return "\r"


                Else
                    Return "\n"

                End If

            End If

        End Function

        ''' <summary>
        ''' Blank lines come back as empty strings, because Regex.Split keeps empty entries. The
        ''' header search and the fixed-column pass both have to step over them.
        ''' </summary>
        Private Function GetReportLines(ByVal fileContents As String) As String()

            'Based on the best rule being chosen in GetEolCharacters() splits the report into proper lines for parsing.
            Dim reportLines() As String = Regex.Split(fileContents, (GetEolCharacters(fileContents)))

            Return reportLines
        End Function

        Public Class CS2100_LEN
            Enum OutputFields
                LEN
                Card_Type
                Card_Name
                Status
            End Enum

        End Class


    End Class


End Namespace
