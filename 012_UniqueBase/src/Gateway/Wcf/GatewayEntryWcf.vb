' Service-side implementation of IGatewayEntry. Each operation passes its arguments straight to
' the matching GatewayWorker method and returns what that method returns. Callers identify the
' business type by assembly name and type name, and send criteria or business objects as byte
' arrays. Results come back as byte arrays, except FetchTotal, which returns a Long.
Imports System.Reflection
Imports System.ServiceModel
Imports Unique.Extensions.ReflectionExtensions

Namespace Gateway.Wcf


	Public Class GatewayEntryWcf
		Implements IGatewayEntry

		''' <summary>
		''' The search bytes are passed through untouched; GatewayWorker does all deserialization
		''' and loading.
		''' </summary>
		Public Function Fetch(ByVal assemblyName As String, ByVal typename As String, ByVal search As Byte()) As Byte() Implements IGatewayEntry.Fetch
			Return GatewayWorker.Fetch(assemblyName, typename, search)
		End Function

		''' <summary>
		''' The body is empty; a call that completes without a fault shows only that the service was
		''' reached.
		''' </summary>
		Public Sub Hello() Implements IGatewayEntry.Hello
		End Sub

		Public Function List(ByVal assemblyName As String, ByVal typeName As String, ByVal search As Byte()) As Byte() Implements IGatewayEntry.List
			Return GatewayWorker.List(assemblyName, typeName, search)
		End Function


		''' <summary>
		''' Delete, Insert and Update take the serialized business object itself rather than search
		''' criteria.
		''' </summary>
		Public Function Delete(ByVal assemblyName As String, ByVal typeName As String, ByVal bo As Byte()) As Byte() Implements IGatewayEntry.Delete
			Return GatewayWorker.Delete(assemblyName, typeName, bo)
		End Function

		Public Function Insert(ByVal assemblyName As String, ByVal typeName As String, ByVal bo As Byte()) As Byte() Implements IGatewayEntry.Insert
			Return GatewayWorker.Insert(assemblyName, typeName, bo)
		End Function

		Public Function PagedList(ByVal assemblyName As String, ByVal typeName As String, ByVal search As Byte(), ByVal pageNumber As Integer, ByVal pageSize As Integer) As Byte() Implements IGatewayEntry.PagedList
			Return GatewayWorker.PagedList(assemblyName, typeName, search, pageNumber, pageSize)
		End Function

		Public Function Update(ByVal assemblyName As String, ByVal typeName As String, ByVal bo As Byte()) As Byte() Implements IGatewayEntry.Update
			Return GatewayWorker.Update(assemblyName, typeName, bo)
		End Function

		''' <summary>
		''' The count comes back as a plain Long, not as serialized bytes like the other operations.
		''' </summary>
		Public Function FetchTotal(ByVal assemblyName As String, ByVal typeName As String, ByVal search As Byte()) As Long Implements IGatewayEntry.FetchTotal
			Return GatewayWorker.FetchTotal(assemblyName, typeName, search)
		End Function

	End Class
End Namespace
