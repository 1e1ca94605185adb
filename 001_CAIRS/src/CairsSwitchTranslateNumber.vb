' Reads, writes and validates a switch's dump range, held as one string in which "&&" separates a
' start number from an end number. FindDumpRangeParameter moves that string into and out of the
' DumpRange, DumpRangeStart and DumpRangeEnd rows of a parameter table. VerifyDumpRange checks the
' string's format and then calls VerifyNumberPlan. VerifyNumberPlan hands a ModelState request to
' WinController and reads back an IsAssigned flag, which says whether the numbers are in the
' switch's number plan.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports UniqueWPFToolKit

Public Class CairsSwitchTranslateNumber

    ''' <summary>
    ''' With an empty insertvalue the method reads: it returns the trimmed value of the DumpRange or
    ''' DumpRangeStart row, and appends "&amp;&amp;" and the end value when the DumpRangeEnd row is
    ''' non-blank, so start 100 and end 200 give "100&amp;&amp;200". With a value it writes instead
    ''' and returns an empty string. Rows marked Deleted are skipped, and names are compared
    ''' case-insensitively.
    ''' </summary>
    Public Function FindDumpRangeParameter(ByVal dtParameters As DataTable, Optional ByVal insertvalue As String = "") As String
        Dim cnrLoc As Integer
        Dim ans As String = ""
        Dim drRow As DataRow
        If dtParameters.Rows.Count > 0 Then
            ' Rows are visited in table order, so the end value is appended to whatever start
            ' value was read before it, and a later DumpRange or DumpRangeStart row overwrites
            ' ans.
            For Each drRow In dtParameters.Rows
                If drRow.RowState <> DataRowState.Deleted Then
                    If UCase(drRow(SwitchScriptParameter.Fields.Name.ToString()).ToString()) = UCase(SwitchScriptParameter.ParameterName.DumpRange.ToString()) Then
                        If insertvalue = "" Then
                            ans = Trim(drRow("Value").ToString())
                        Else
                            drRow("Value") = insertvalue
                        End If
                    ElseIf UCase(drRow(SwitchScriptParameter.Fields.Name.ToString()).ToString()) = UCase(SwitchScriptParameter.ParameterName.DumpRangeStart.ToString()) Then
                        If insertvalue = "" Then
                            ans = Trim(drRow("Value").ToString())
                        Else
                            ' Only the part before the first "&&" goes to the start row, so
                            ' "100&&200" stores "100"; a single number is stored whole.
                            cnrLoc = InStr(insertvalue, "&&")
                            If (cnrLoc > 0) Then
                                drRow("Value") = Left(insertvalue, cnrLoc - 1)
                            Else
                                drRow("Value") = insertvalue
                            End If
                        End If
                    ElseIf UCase(drRow(SwitchScriptParameter.Fields.Name.ToString()).ToString()) = UCase(SwitchScriptParameter.ParameterName.DumpRangeEnd.ToString()) Then
                        If insertvalue = "" Then
                            Dim test As String = Trim(drRow("Value").ToString())
                            If test <> "" Then
                                ans = ans & "&&" & test
                            End If
                        Else
                            cnrLoc = InStr(insertvalue, "&&")
                            ' Without "&&", the end row is cleared.
                            If (cnrLoc > 0) Then
                                ' Mid from cnrLoc + 2 skips both separator characters, so
                                ' "100&&200" stores "200".
                                drRow("Value") = Mid(insertvalue, cnrLoc + 2)
                            Else
                                drRow("Value") = ""
                            End If
                        End If
                    End If
                End If
            Next
        End If
        Return (ans)
    End Function

    ''' <summary>
    ''' Returns False after showing a warning for any format or number-plan failure, and True only
    ''' when every check passes. A lone "X" in either case passes without a number-plan lookup.
    ''' </summary>
    Public Function VerifyDumpRange(ByVal switchGuid As Guid, ByVal dumpRange As String) As Boolean
        Dim numStart As String = ""
        Dim numEnd As String = ""
        Dim isRange As Boolean
        Dim numEx As Boolean
        Dim numPlanEx As Boolean
        Dim tmpLoc As Integer = InStr(dumpRange, "&&")
        If tmpLoc > 0 Then
            isRange = True
            numStart = Left(dumpRange, tmpLoc - 1)
            numEnd = Mid(dumpRange, tmpLoc + 2)
            numEx = IsNumeric(numStart) AndAlso IsNumeric(numEnd)
            If Not numEx Then
                DisplayMessage.ShowMessage("Dump parameters are not valid numeric values: " & dumpRange, MsgBoxStyle.Exclamation, Nothing)
                Return False
            End If
            ' The start must be strictly below the end, so "200&&200" is rejected as well as
            ' "300&&200".
            If CDbl(numStart) >= CDbl(numEnd) Then
                DisplayMessage.ShowMessage("End range should not be smaller than the begining range: " & dumpRange, MsgBoxStyle.Exclamation, Nothing)
                Return False
            End If
        Else
            ' With no "&&", InStr finds the first "&" and InStrRev the last. They differ only when
            ' two or more "&" appear, as in "5&6&7" (positions 2 and 4); with one or none they are
            ' equal.
            Dim numberCount As Integer = InStr(dumpRange, "&")
            Dim lastIndex As Integer = InStrRev(dumpRange, "&")
            If numberCount <> lastIndex Then
                DisplayMessage.ShowMessage("Sync does not support multiple single numbers, only single numbers and ranges.", MsgBoxStyle.Exclamation, Nothing)
                Return False
            End If
            isRange = False
            numStart = dumpRange
            If UCase(numStart) = "X" Then Return True
            numEx = IsNumeric(numStart)
            If Not numEx Then
                DisplayMessage.ShowMessage("Dump parameters is not valid numeric value: " & numStart, MsgBoxStyle.Exclamation, Nothing)
                Return False
            End If
        End If
        ' For a single number numEnd is still empty, so the number-plan request receives an empty
        ' end number.
        numPlanEx = VerifyNumberPlan(switchGuid, numStart, numEnd)
        If Not numPlanEx Then
            If isRange Then
                DisplayMessage.ShowMessage("Numbers: " & numStart & " - " & numEnd & ", do not exist in the number plan for this switch.", MsgBoxStyle.Exclamation, Nothing)
                Return False
            Else
                DisplayMessage.ShowMessage("Number: " & numStart & ", does not exist in the number plan for this switch.", MsgBoxStyle.Exclamation, Nothing)
                Return False
            End If
        End If
        Return True
    End Function
    Public Function VerifyNumberPlan(ByVal switchguid As Guid, ByVal beginNumber As String, ByVal endnumber As String) As Boolean

        ' The answer is read from the same HashTable after TransferControl returns, under the
        ' IsAssigned key.
        Dim ms As New ModelState("SwitchSync.SELECT.VERIFYNUMBERPLAN")

        ms.HashTable("SwitchGUID") = switchguid
        ms.HashTable("beginNumber") = beginNumber
        ms.HashTable("endnumber") = endnumber
        WinController.TransferControl(ms)

        Dim status As Boolean = CBool(ms.HashTable("IsAssigned"))
        Return status

    End Function
End Class
