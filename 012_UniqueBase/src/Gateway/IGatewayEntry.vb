' Service contract for the gateway: every operation except Hello names the business type by
' assembly name and type name and carries criteria or the object as a byte array. Fetch, List,
' PagedList, Update, Insert and Delete reply with bytes, FetchTotal with a Long, and Hello with
' nothing. PagedList adds a page number and page size to the criteria.
Imports System.ServiceModel

Namespace Gateway
<ServiceContract()> _
Public Interface IGatewayEntry

	<OperationContract()> _
	Sub Hello()

	<OperationContract()> _
	Function Fetch(ByVal assemblyName As String, ByVal typename As String, ByVal search As Byte()) As Byte()

	<OperationContract()> _
	Function List(ByVal assemblyName As String, ByVal typeName As String, ByVal search As Byte()) As Byte()

	<OperationContract()> _
	Function PagedList(ByVal assemblyName As String, ByVal typeName As String, ByVal search As Byte(), ByVal pageNumber As Integer, ByVal pageSize As Integer) As Byte()

	<OperationContract()> _
	Function Update(ByVal assemblyName As String, ByVal typeName As String, ByVal bo As Byte()) As Byte()

	<OperationContract()> _
	Function Insert(ByVal assemblyName As String, ByVal typeName As String, ByVal bo As Byte()) As Byte()

	<OperationContract()> _
	Function Delete(ByVal assemblyName As String, ByVal typeName As String, ByVal bo As Byte()) As Byte()

	<OperationContract()> _
	Function FetchTotal(ByVal assemblyName As String, ByVal typeName As String, ByVal search As Byte()) As Long

End Interface

End Namespace
