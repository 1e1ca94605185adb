Imports System.Globalization
Imports System.Windows
Imports System.Windows.Data

Namespace Converter

	''' <summary>
	''' This value converter inverts the value of a Boolean being passed through it. 
	''' </summary>
	<ValueConversion(GetType(Boolean), GetType(Boolean))> _
	Public Class InverseBooleanConverter
		Implements IValueConverter


		#Region "Convert"
		''' <summary>
		''' Inverts the value of a Boolean being passed through it.
		''' </summary>
		''' <param name="value">The Boolean value.</param>
		''' <param name="targetType">The target type.</param>
		''' <param name="parameter">The converter parameter to use.</param>
		''' <param name="culture">The culture to use in the converter.</param>
		''' <returns>The inverted Boolean value.</returns>
		Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, _
		  ByVal culture As CultureInfo) As Object Implements IValueConverter.Convert
			' Only an exact Boolean target is accepted; a Nullable(Of Boolean) target throws too.
			' CBool turns Nothing into False, so a null input gives True, and a value CBool cannot
			' convert throws.
			If targetType IsNot GetType(Boolean) Then Throw New InvalidOperationException("The target must be a boolean")
			Return Not CBool(value)
		End Function
		#End Region


		#Region "Convert Back"
		''' <summary>
		''' Inverts the value of a Boolean converted back through it.
		''' </summary>
		''' <param name="value">The Boolean value.</param>
		''' <param name="targetType">The target type.</param>
		''' <param name="parameter">The converter parameter to use.</param>
		''' <param name="culture">The culture to use in the converter.</param>
		''' <returns>The inverted Boolean value.</returns>
		Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, _
		  ByVal culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
			' The same check applies on the way back. Inverting twice restores the original, so a
			' two-way binding round-trips.
			If targetType IsNot GetType(Boolean) Then Throw New InvalidOperationException("The target must be a boolean")
			Return Not CBool(value)
		End Function
		#End Region

    End Class
End Namespace
