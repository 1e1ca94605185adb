Imports System
Imports System.Text
Imports System.Windows
Imports System.Windows.Data

Namespace Converter

	<ValueConversion(GetType(Boolean), GetType(Visibility))> _
	Public NotInheritable Class BoolToVisibilityConverter
		Implements IValueConverter


		#Region "ValueConversion"
		''' <summary>
		''' Convert Bool to Visibility
		''' </summary>
		''' <param name="value"></param>
		''' <param name="targetType"></param>
		''' <param name="parameter"></param>
		''' <param name="culture"></param>
		Public Function Convert(value As Object, targetType As Type, parameter As Object, _
		 culture As Globalization.CultureInfo) As Object Implements IValueConverter.Convert

			' Anything other than a Boolean, including Nothing, gives Nothing rather than a
			' Visibility.
			If Not TypeOf value Is Boolean Then Return Nothing
			Return If(CBool(value), TrueValue, FalseValue)
		End Function

		''' <summary>
		''' Convert back Visibility to Bool
		''' </summary>
		''' <param name="value"></param>
		''' <param name="targetType"></param>
		''' <param name="parameter"></param>
		''' <param name="culture"></param>
		Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, _
		 culture As Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack

			' Only exact matches map back. With the defaults, Hidden returns Nothing. If TrueValue
			' equals FalseValue, the result is always True.
			If Object.Equals(value, TrueValue) Then Return True
			If Object.Equals(value, FalseValue) Then Return False
			Return Nothing
		End Function

		#End Region


		#Region "Properties"
		''' <summary>
		''' Visibility value for true
		''' </summary>
		Public Property TrueValue() As Visibility = Visibility.Visible

		''' <summary>
		''' Visibility value for false
		''' </summary>
		Public Property FalseValue() As Visibility = Visibility.Collapsed
		#End Region

		End Class
End Namespace
