' Client-side WCF contract for the gateway service, with the same operations and parameters as the
' service-side Gateway.IGatewayEntry. Each operation appears twice: a blocking method and a
' Begin/End pair, where Begin starts the call and returns an IAsyncResult that must later be
' passed to the matching End to get the reply or the fault. A Begin method and its blocking twin
' carry the same Action and ReplyAction, so both send the same message and the service sees one
' operation. Business types travel as an assembly name plus a type name, and criteria or objects
' as byte arrays.
Namespace GatewayWcfEntry
    
    ''' <summary>
    ''' ConfigurationName is the contract name a client endpoint in configuration must give to bind
    ''' to this interface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="GatewayWcfEntry.IGatewayEntry")>  _
    Public Interface IGatewayEntry
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IGatewayEntry/Hello", ReplyAction:="http://tempuri.org/IGatewayEntry/HelloResponse")>  _
        Sub Hello()
        
        ''' <summary>
        ''' AsyncPattern makes WCF pair BeginHello with EndHello by name, which is why the End
        ''' methods carry no attribute of their own.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/IGatewayEntry/Hello", ReplyAction:="http://tempuri.org/IGatewayEntry/HelloResponse")>  _
        Function BeginHello(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        ''' <summary>
        ''' Completes the call begun by BeginHello; a fault from the service surfaces here, not in
        ''' Begin.
        ''' </summary>
        Sub EndHello(ByVal result As System.IAsyncResult)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IGatewayEntry/Fetch", ReplyAction:="http://tempuri.org/IGatewayEntry/FetchResponse")>  _
        Function Fetch(ByVal assemblyName As String, ByVal typename As String, ByVal search() As Byte) As Byte()
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/IGatewayEntry/Fetch", ReplyAction:="http://tempuri.org/IGatewayEntry/FetchResponse")>  _
        Function BeginFetch(ByVal assemblyName As String, ByVal typename As String, ByVal search() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        ''' <summary>
        ''' Each End method returns what its blocking twin returns, here the reply bytes.
        ''' </summary>
        Function EndFetch(ByVal result As System.IAsyncResult) As Byte()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IGatewayEntry/List", ReplyAction:="http://tempuri.org/IGatewayEntry/ListResponse")>  _
        Function List(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte) As Byte()
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/IGatewayEntry/List", ReplyAction:="http://tempuri.org/IGatewayEntry/ListResponse")>  _
        Function BeginList(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndList(ByVal result As System.IAsyncResult) As Byte()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IGatewayEntry/PagedList", ReplyAction:="http://tempuri.org/IGatewayEntry/PagedListResponse")>  _
        Function PagedList(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal pageNumber As Integer, ByVal pageSize As Integer) As Byte()
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/IGatewayEntry/PagedList", ReplyAction:="http://tempuri.org/IGatewayEntry/PagedListResponse")>  _
        Function BeginPagedList(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal pageNumber As Integer, ByVal pageSize As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndPagedList(ByVal result As System.IAsyncResult) As Byte()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IGatewayEntry/Update", ReplyAction:="http://tempuri.org/IGatewayEntry/UpdateResponse")>  _
        Function Update(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte) As Byte()
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/IGatewayEntry/Update", ReplyAction:="http://tempuri.org/IGatewayEntry/UpdateResponse")>  _
        Function BeginUpdate(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndUpdate(ByVal result As System.IAsyncResult) As Byte()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IGatewayEntry/Insert", ReplyAction:="http://tempuri.org/IGatewayEntry/InsertResponse")>  _
        Function Insert(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte) As Byte()
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/IGatewayEntry/Insert", ReplyAction:="http://tempuri.org/IGatewayEntry/InsertResponse")>  _
        Function BeginInsert(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndInsert(ByVal result As System.IAsyncResult) As Byte()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IGatewayEntry/Delete", ReplyAction:="http://tempuri.org/IGatewayEntry/DeleteResponse")>  _
        Function Delete(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte) As Byte()
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/IGatewayEntry/Delete", ReplyAction:="http://tempuri.org/IGatewayEntry/DeleteResponse")>  _
        Function BeginDelete(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndDelete(ByVal result As System.IAsyncResult) As Byte()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IGatewayEntry/FetchTotal", ReplyAction:="http://tempuri.org/IGatewayEntry/FetchTotalResponse")>  _
        Function FetchTotal(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte) As Long
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/IGatewayEntry/FetchTotal", ReplyAction:="http://tempuri.org/IGatewayEntry/FetchTotalResponse")>  _
        Function BeginFetchTotal(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndFetchTotal(ByVal result As System.IAsyncResult) As Long
    End Interface
    
End Namespace
