' A key/value pair that stores both parts as Object for IKeyValue consumers. DataType matters only
' to Empty, whose key is a new DataType instance (0 for Integer). ToString shows the value, or an
' empty string when it is Nothing.
Imports Unique.Utilities.TypeUtilities
Imports System.ComponentModel.DataAnnotations

Public Class KeyValue(Of DataType)
	Implements IKeyValue

	Public Shared Function Empty() As IKeyValue
		Dim kvp As New KeyValue(Of DataType)
		kvp.Key = Activator.CreateInstance(Of DataType)
		kvp.Value = String.Empty
		Return kvp
	End Function

	Public Property [Key]() As Object Implements IKeyValue.Key
	Public Property [Value]() As Object Implements IKeyValue.Value
	Public Overrides Function ToString() As String
		If Value Is Nothing Then Return String.Empty
		Return Value.ToString
	End Function
End Class
