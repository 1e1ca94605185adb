Imports System.IO
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common.Schema.Utility

Namespace Helpers.SwitchSync.Parser

    ''' <summary>
    ''' Parser for CS1000 terminal number prints. The print lists one block per terminal number:
    ''' each line starts with a prompt name (DES, TN, TYPE, CUST, CLS, KEY ...) followed by its
    ''' value, and lines that start with blanks continue the prompt above them (further KEY lines,
    ''' more CLS options). A block starts at DES, or at TN when the current block already has a TN.
    ''' </summary>
    Public Class CS1000
        Inherits ReportParserBase

        ''' <summary>
        ''' Prompts of the print whose column in the configured set table has another name.
        ''' </summary>
        Private Shared ReadOnly s_promptToColumn As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"CLS", SwitchReportFields.CS1000.ConfiguredSet.OPTIONS.ToString}}

        ''' <summary>
        ''' Key features whose first value is the directory number the key carries.
        ''' </summary>
        Private Shared ReadOnly s_dnKeyFeatures As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "SCR", "SCN", "MCR", "MCN", "PVR", "PVN", "HOT", "ACD"}

        ''' <summary>
        ''' Prompts that, following a KEY line, describe that key rather than the whole set.
        ''' </summary>
        Private Shared ReadOnly s_keyPrompts As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            SwitchReportFields.CS1000.ConfiguredSet.BFTN.ToString, SwitchReportFields.CS1000.ConfiguredSet.NAME.ToString, SwitchReportFields.CS1000.ConfiguredSet.CLID.ToString}

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overrides Function Parse(ByVal args As SwitchReportData) As DataTable
            ' The arguments are kept for the progress and cancel events, so Parse calls on one
            ' instance must not overlap.
            m_args = args

            Using contentReader As New MemoryStream(args.Report.ReportData)
                Select Case args.SyncAction
                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Configured_Sets
                        Return ParseConfiguredSets(contentReader)
                    Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Port
                        Return ParsePorts(contentReader)
                    Case Else
                        EventLogWriter.WriteToEventLog(
                            String.Format("The sync action {0} is not implemented for this switch type", args.SyncAction.ToString),
                            EventLogEntryType.Information)
                        Return Nothing
                End Select
            End Using
        End Function

#Region " Report blocks "

        ''' <summary>
        ''' One prompt line of a block: the prompt name and the text after it.
        ''' </summary>
        Private Class PromptLine
            Public Prompt As String
            Public Value As String
        End Class

        ''' <summary>
        ''' Splits the report into terminal number blocks of prompt lines. Continuation lines get
        ''' the prompt of the line above them. Returns Nothing when the sync is cancelled.
        ''' </summary>
        Private Function ReadBlocks(ByVal memStream As Stream) As List(Of List(Of PromptLine))
            Dim sReport As String
            Using srReport As New StreamReader(memStream)
                sReport = srReport.ReadToEnd()
            End Using
            Dim reportLines() As String = Regex.Split(sReport, "\r\n|\n\r|\r|\n")

            Dim blocks As New List(Of List(Of PromptLine))
            Dim current As List(Of PromptLine) = Nothing
            Dim lastPrompt As String = String.Empty
            Dim progress As New ParserProgressEventArgs(reportLines.Length, m_args.SyncLogGuid)

            For Each reportLine As String In reportLines
                Try
                    If reportLine.Trim.Length = 0 Then
                        ' A blank line ends the prompt a continuation line could belong to.
                        lastPrompt = String.Empty
                    Else
                        Dim promptMatch As Match = Regex.Match(reportLine, "^(?<PROMPT>[A-Z][A-Z0-9_]*)(\s+(?<VALUE>.*))?$")
                        Dim line As New PromptLine
                        If promptMatch.Success Then
                            line.Prompt = promptMatch.Groups("PROMPT").Value
                            line.Value = promptMatch.Groups("VALUE").Value.Trim
                        ElseIf Char.IsWhiteSpace(reportLine(0)) AndAlso lastPrompt <> String.Empty AndAlso current IsNot Nothing Then
                            line.Prompt = lastPrompt
                            line.Value = reportLine.Trim
                        Else
                            line = Nothing
                        End If

                        If line IsNot Nothing Then
                            Dim startsBlock As Boolean =
                                String.Equals(line.Prompt, SwitchReportFields.CS1000.ConfiguredSet.DES.ToString, StringComparison.OrdinalIgnoreCase) OrElse
                                (String.Equals(line.Prompt, SwitchReportFields.CS1000.ConfiguredSet.TN.ToString, StringComparison.OrdinalIgnoreCase) AndAlso
                                 (current Is Nothing OrElse current.Exists(Function(l) String.Equals(l.Prompt, SwitchReportFields.CS1000.ConfiguredSet.TN.ToString, StringComparison.OrdinalIgnoreCase))))
                            If startsBlock AndAlso line.Prompt <> lastPrompt Then
                                current = New List(Of PromptLine)
                                blocks.Add(current)
                            End If
                            ' Lines before the first block (headers, prompts of the print command)
                            ' are skipped.
                            If current IsNot Nothing Then
                                current.Add(line)
                                lastPrompt = line.Prompt
                            End If
                        End If
                    End If
                Catch ex As Exception
                    OnParserError(New ApplicationException(String.Format("Failed to parse line: '{0}'.", reportLine), ex))
                End Try

                IncrementProgress(progress)
                If CheckShouldCancelSync() Then Return Nothing
            Next

            Return blocks
        End Function

        ''' <summary>
        ''' The column a prompt is stored in, or Nothing when the table has no column for it.
        ''' </summary>
        Private Shared Function GetColumnName(ByVal table As DataTable, ByVal prompt As String) As String
            Dim columnName As String = Nothing
            If Not s_promptToColumn.TryGetValue(prompt, columnName) Then
                columnName = prompt
            End If
            If table.Columns.Contains(columnName) Then Return table.Columns(columnName).ColumnName
            Return Nothing
        End Function

        ''' <summary>
        ''' Appends a value to a column, separated by a blank from what the column already holds,
        ''' so repeated prompts (several CLS lines) keep all their values.
        ''' </summary>
        Private Shared Sub AppendValue(ByVal row As DataRow, ByVal columnName As String, ByVal value As String)
            If row.IsNull(columnName) OrElse row(columnName).ToString.Length = 0 Then
                row(columnName) = value
            ElseIf value.Length > 0 Then
                row(columnName) = row(columnName).ToString & " " & value
            End If
        End Sub

#End Region

#Region " Configured sets "

        ''' <summary>
        ''' Columns follow the CS1000 ConfiguredSet fields in declaration order.
        ''' </summary>
        Private Function GetConfiguredSetTable() As DataTable
            Dim returnTable As New DataTable
            For Each field As String In [Enum].GetNames(GetType(SwitchReportFields.CS1000.ConfiguredSet))
                returnTable.Columns.Add(field)
            Next
            Return returnTable
        End Function

        ''' <summary>
        ''' One row per key of each set; the set's own prompts are repeated on every key row. A set
        ''' without keys (a single line set with a DN prompt) gives one row. ADDONCOUNT holds the
        ''' number of ADDON lines of the set.
        ''' </summary>
        Private Function ParseConfiguredSets(ByVal memStream As Stream) As DataTable
            Dim blocks As List(Of List(Of PromptLine)) = ReadBlocks(memStream)
            If blocks Is Nothing Then Return Nothing

            Dim returnTable As DataTable = GetConfiguredSetTable()
            Dim keyColumn As String = SwitchReportFields.CS1000.ConfiguredSet.KEY.ToString

            For Each block As List(Of PromptLine) In blocks
                Try
                    Dim setRow As DataRow = returnTable.NewRow
                    Dim keyRows As New List(Of DataRow)
                    Dim currentKeyRow As DataRow = Nothing
                    Dim addOnCount As Integer = 0

                    For Each line As PromptLine In block
                        If String.Equals(line.Prompt, keyColumn, StringComparison.OrdinalIgnoreCase) Then
                            currentKeyRow = NewKeyRow(returnTable, line.Value)
                            If currentKeyRow IsNot Nothing Then keyRows.Add(currentKeyRow)
                        ElseIf currentKeyRow IsNot Nothing AndAlso s_keyPrompts.Contains(line.Prompt) Then
                            AppendValue(currentKeyRow, GetColumnName(returnTable, line.Prompt), line.Value)
                        Else
                            Dim columnName As String = GetColumnName(returnTable, line.Prompt)
                            If columnName IsNot Nothing Then
                                AppendValue(setRow, columnName, line.Value)
                            End If
                            If String.Equals(line.Prompt, SwitchReportFields.CS1000.ConfiguredSet.ADDON.ToString, StringComparison.OrdinalIgnoreCase) Then
                                addOnCount += 1
                            End If
                        End If
                    Next

                    setRow(SwitchReportFields.CS1000.ConfiguredSet.ADDONCOUNT.ToString) = addOnCount

                    If keyRows.Count = 0 Then
                        returnTable.Rows.Add(setRow)
                    Else
                        For Each keyRow As DataRow In keyRows
                            ' The key's own values stay; every other column takes the set's value.
                            For Each column As DataColumn In returnTable.Columns
                                If keyRow.IsNull(column) Then keyRow(column) = setRow(column)
                            Next
                            returnTable.Rows.Add(keyRow)
                        Next
                    End If
                Catch ex As Exception
                    OnParserError(New ApplicationException(String.Format("Failed to parse the set block starting with '{0} {1}'.", block(0).Prompt, block(0).Value), ex))
                End Try
            Next

            Return returnTable
        End Function

        ''' <summary>
        ''' A key line reads "number feature values": "00 SCR 4001 0 MARP" gives key 00, feature
        ''' SCR and DN 4001. An ACD key also fills ACD_PILOT with its queue. Returns Nothing for a
        ''' line that does not start with a key number.
        ''' </summary>
        Private Function NewKeyRow(ByVal table As DataTable, ByVal keyText As String) As DataRow
            Dim keyMatch As Match = Regex.Match(keyText, "^(?<KEY>\d{1,3})(\s+(?<FEATURE>\S+))?(\s+(?<DATA>\S+))?")
            If Not keyMatch.Success Then Return Nothing

            Dim keyRow As DataRow = table.NewRow
            keyRow(SwitchReportFields.CS1000.ConfiguredSet.KEY.ToString) = keyMatch.Groups("KEY").Value
            Dim feature As String = keyMatch.Groups("FEATURE").Value
            If feature.Length > 0 Then
                keyRow(SwitchReportFields.CS1000.ConfiguredSet.KEY_DIAL_TONE_FEATURE.ToString) = feature
            End If
            Dim data As String = keyMatch.Groups("DATA").Value
            If data.Length > 0 AndAlso s_dnKeyFeatures.Contains(feature) Then
                keyRow(SwitchReportFields.CS1000.ConfiguredSet.DN.ToString) = data
                If String.Equals(feature, "ACD", StringComparison.OrdinalIgnoreCase) Then
                    keyRow(SwitchReportFields.CS1000.ConfiguredSet.ACD_PILOT.ToString) = data
                End If
            End If
            Return keyRow
        End Function

#End Region

#Region " Ports "

        ''' <summary>
        ''' One row per terminal number with its set type.
        ''' </summary>
        Private Function ParsePorts(ByVal memStream As Stream) As DataTable
            Dim blocks As List(Of List(Of PromptLine)) = ReadBlocks(memStream)
            If blocks Is Nothing Then Return Nothing

            Dim returnTable As New DataTable
            For Each field As String In [Enum].GetNames(GetType(SwitchReportFields.CS1000.PortDetails))
                returnTable.Columns.Add(field)
            Next

            For Each block As List(Of PromptLine) In blocks
                Dim portRow As DataRow = returnTable.NewRow
                For Each line As PromptLine In block
                    Dim columnName As String = GetColumnName(returnTable, line.Prompt)
                    If columnName IsNot Nothing AndAlso portRow.IsNull(columnName) Then
                        portRow(columnName) = line.Value
                    End If
                Next
                ' A block without a terminal number has no port to report.
                If Not portRow.IsNull(SwitchReportFields.CS1000.PortDetails.TN.ToString) Then
                    returnTable.Rows.Add(portRow)
                End If
            Next

            Return returnTable
        End Function

#End Region

    End Class

End Namespace
