' Supplies WPF binding converters. One bumps an integer, one turns milliseconds into seconds and
' back, and one maps a search category key to its caption. Each class works on its own. The two
' whose ConvertBack throws can only be used in one-way bindings.
Imports System.Windows.Data

Public Class IncrementConverter
    Implements IValueConverter

    Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert
        ' Implicit conversion of the boxed value; Nothing becomes 0, so an unset source shows 1.
        Dim intValue As Integer = value
        ' Special case: 9 maps to 11, so 10 is never produced; every other value gets plus one,
        ' e.g. 3 gives 4.
        If intValue = 9 Then Return 11
        Return intValue + 1
    End Function

    Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
        Throw New NotImplementedException("This converter cannot be used in two-way binding.")
    End Function
End Class

Public Class MilliSecondToSecondsConverter
    Implements IValueConverter

    Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert
        ' CInt rounds a fractional input. The division below is floating point, so 1500 becomes
        ' 1.5 rather than the integer 1.
        Dim i As Integer = CInt(value)
        Return CDec(i / 1000)
    End Function

    Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
        ' Inverse of Convert, returned as a Decimal: 1.5 gives 1500.
        Return CDec(value) * 1000D
    End Function
End Class

Public Class CategoryKeyToCaptionConverter
    Implements IValueConverter

    Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert
        Dim key As Unique.Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey
        key = CType(value, Unique.Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey)
        Return Unique.Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKeyCaption(key)

    End Function

    Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
        Throw New NotImplementedException("This converter cannot be used in two-way binding.")
    End Function
End Class
