Imports System
Imports System.Windows
Imports System.Windows.Data
Imports System.Globalization
Imports Unique.Snare.Record.Container
Imports Unique.Utilities

Namespace Converter

    ''' <summary>
    ''' Keeps the row beside its field value so ConvertBack can return the row. ToString supplies
    ''' the text that a GridView cell shows.
    ''' </summary>
    Friend Class RowResult
        Public Row As Snare.Record.Container.ReadRow
        Public Value As Object

        Public Overrides Function ToString() As String
            Return StringManip.ObjectToString(Value)
        End Function

    End Class


	<ValueConversion(GetType(Unique.Snare.Record.Container.ReadRow), GetType(RowResult))> _
    Public NotInheritable Class ValueSetFieldConverter
        Implements IValueConverter

		#Region "Properties"
        Public Property ColumnKey() As String

		#End Region

		#Region "ValueConversion"
		''' <summary>
		''' Convert a row to its value for the column key
		''' </summary>
		''' <param name="value"></param>
		''' <param name="targetType"></param>
		''' <param name="parameter"></param>
		''' <param name="culture"></param>
		Public Function Convert(value As Object, targetType As Type, parameter As Object, _
         culture As Globalization.CultureInfo) As Object Implements IValueConverter.Convert

            ' Input that is not a ReadRow, including Nothing, gives Nothing. ColumnKey must be set
            ' before the first conversion, because it is the key passed to the row indexer.
            Dim myRow As ReadRow = TryCast(value, ReadRow)
            If myRow Is Nothing Then Return Nothing

            Dim result = New RowResult With {.Row = myRow, .Value = myRow(ColumnKey)}
            Return result
        End Function

		''' <summary>
		''' Convert back a column value to its row
		''' </summary>
		''' <param name="value"></param>
		''' <param name="targetType"></param>
		''' <param name="parameter"></param>
		''' <param name="culture"></param>
		Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, _
		 culture As Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
            ' Expects the RowResult built by Convert. Any other type fails this implicit
            ' conversion.
            Dim result As RowResult = value
            Return result.Row
        End Function

		#End Region

    End Class
End Namespace
