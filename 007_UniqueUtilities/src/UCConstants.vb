Namespace UCConstants
    ''' <summary>
    ''' Number formats for money values.
    ''' </summary>
    Public NotInheritable Class Currency
        Private Sub New()
        End Sub

        ''' <summary>
        ''' The Format pattern of an amount in the given currency: the symbol, thousands separators
        ''' and two decimals, or up to four when allow4Digits is set. For example "$" gives
        ''' "$1,234.50" for 1234.5.
        ''' </summary>
        Public Shared Function decimalDigitOpt(ByVal currencySymbol As String, ByVal allow4Digits As Boolean) As String
            Dim digits As String = If(allow4Digits, "#,##0.00##", "#,##0.00")
            If String.IsNullOrEmpty(currencySymbol) Then Return digits
            Return """" & currencySymbol & """" & digits
        End Function
    End Class
End Namespace
