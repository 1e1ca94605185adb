Public Class EndingsForNumbers
    'Returns an ordinal suffix for the provided number
    ''' <summary>
    ''' Returns Endings for Numbers like st, th or nd based on Integer Value
    ''' </summary>
    ''' <param name="num"></param>
    ''' <returns>st, nd, th, rd and may return empty string if num is less than 1</returns>
    ''' <remarks></remarks>
    Public Shared Function ordinal(ByVal num As Integer) As String
        If 0 >= num Then Return String.Empty
        ' 11, 12, 13 and any number ending in them, such as 111 or 212, take "th". This is checked
        ' before the last digit is looked at.
        If (num Mod 100 = 11 Or num Mod 100 = 12 Or num Mod 100 = 13) Then
            Return num.ToString + "th"
        ElseIf num >= 21 Then
            Select Case CInt(num.ToString.Substring(num.ToString.Length - 1, 1))
                Case 1
                    Return num.ToString + "st"
                Case 2
                    Return num.ToString + "nd"
                Case 3
                    Return num.ToString + "rd"
                Case Else
                    Return num.ToString + "th"
            End Select
        Else
            Select Case num
                Case 1
                    Return num.ToString + "st"
                Case 2
                    Return num.ToString + "nd"
                Case 3
                    Return num.ToString + "rd"
                Case Else
                    Return num.ToString + "th"
            End Select
        End If
    End Function
    ''' <summary>
    ''' Returns End of word as in Property(s)
    ''' </summary>
    ''' <param name="num"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function plurals(ByVal num As Integer) As String
        ' Only values above 1 get "s"; 0 and negatives get an empty string.
        If num > 1 Then Return "s"
        Return String.Empty
    End Function
End Class
