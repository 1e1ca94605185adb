Imports System.Globalization

''' <summary>Amounts shown in a currency by its symbol (for example the system currency of the settings).</summary>
Partial Public NotInheritable Class Displays

    ''' <summary>
    ''' The number format of the current culture with this currency symbol, for formatting amounts
    ''' ("C") in that currency; an empty symbol keeps the culture's own.
    ''' </summary>
    Public Function SetCultureInfo(ByVal currencySymbol As String) As IFormatProvider
        Dim format As NumberFormatInfo = CType(CultureInfo.CurrentCulture.NumberFormat.Clone(), NumberFormatInfo)
        If Not String.IsNullOrEmpty(currencySymbol) Then format.CurrencySymbol = currencySymbol
        Return format
    End Function

End Class
