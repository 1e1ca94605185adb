Imports System.Windows.Data
Imports System.Globalization
Imports Unique.Utilities

Namespace Converter
	''' <summary>
	''' Convert accepts any value and hands it to ConvHelper.TryBoolean together with False.
	''' </summary>
	<ValueConversion(GetType(Boolean), GetType(Boolean))> _
	Public Class TextToBoolConverter
		Implements IValueConverter

		#Region "IValueConverter Members"

        ''' <summary>Converts a value to boolean type, if possible.</summary>
		Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As CultureInfo) As Object Implements IValueConverter.Convert
			Return ConvHelper.TryBoolean(value, False)
        End Function

        ''' <summary>Converts a value from boolean type to string type, if possible.</summary>
		Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
			' The result is text, not a Boolean, so a two-way binding writes a string back to its
			' source.
			Return StringManip.ObjectToString(value)
        End Function

		#End Region

    End Class
End Namespace
