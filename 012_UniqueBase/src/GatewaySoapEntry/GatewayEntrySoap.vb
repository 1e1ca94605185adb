' Calls the gateway's SOAP operations over HTTP, sending an assembly name, a type name and a
' serialized payload as base64 in the XML. Each call returns the response bytes, except
' FetchTotal, which returns a count. Fetch, List and PagedList also have asynchronous forms, and
' each raises its Completed event through a callback delegate created on first use. The
' constructor and the shadowed Url and UseDefaultCredentials properties share one flag. Through
' it, default credentials switched on automatically for a local address are switched off again
' when the address moves elsewhere, while a caller's own choice is kept.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace GatewaySoapEntry
    
    ''' <summary>
    ''' Client of the gateway's SOAP entry point (Gateway.asmx, served by Gateway.Soap.GatewayEntrySoap).
    ''' Objects and criteria travel as serialized bytes, named by assembly and type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="GatewayEntrySoap", [Namespace]:="http://gateway.example/LORVEBEX")>  _
    Partial Public Class GatewayEntrySoap
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first FetchAsync and reused for every later one; InvokeAsync calls it
        ''' back with an InvokeCompletedEventArgs.
        ''' </summary>
        Private FetchOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PagedListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the credentials were chosen by a caller, or by the constructor for a non-local
        ''' address. It is false only while the default credentials stand as the constructor set
        ''' them for a local address.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The address comes from the application setting; a local address uses the default
        ''' credentials.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigned through the shadowed Url setter, so that setter's credential check runs on
            ' this first address too.
            Me.Url = Global.Unique.Base.My.MySettings.Default.Unique_Base_GatewaySoapEntry_GatewayEntrySoap
            ' Example: a host of localhost on port 8080 counts as local, so the default
            ' credentials are used; the same host on port 80 does not, since that port is below
            ' 1024.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' The shadowed setter just called marks the choice as explicit; clearing the flag
                ' again records that the constructor, not a caller, made it.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Nothing is set for a remote address, but marking it explicit keeps the Url
                ' setter from ever turning credentials off later.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Only undoes the automatic choice: the old address must be local, the credentials
                ' still as the constructor set them, and the new address remote. Example: moving
                ' from localhost:8080 to a remote host turns default credentials off. If a caller
                ' had set UseDefaultCredentials in between, it stays as set.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Written on the base property, so the flag stays false.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment by a caller, even of the current value, marks the choice as
                ' explicit, so later Url changes leave it alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised once per FetchAsync call, carrying the response bytes or the error in
        ''' FetchCompletedEventArgs.
        ''' </summary>
        Public Event FetchCompleted As FetchCompletedEventHandler
        
        Public Event ListCompleted As ListCompletedEventHandler
        
        Public Event PagedListCompleted As PagedListCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://gateway.example/LORVEBEX/Fetch", RequestNamespace:="http://gateway.example/LORVEBEX", ResponseNamespace:="http://gateway.example/LORVEBEX", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Fetch(ByVal assemblyName As String, ByVal typeName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal search() As Byte) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Invoke looks up this class's method by the name given, so the string must match the
            ' method name. The values are sent in parameter order, and the call blocks until the
            ' response arrives; a SOAP fault surfaces as a SoapException.
            Dim results() As Object = Me.Invoke("Fetch", New Object() {assemblyName, typeName, search})
            ' Index 0 is the operation's return value, here the serialized result bytes.
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub FetchAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte)
            ' Passes a Nothing user state; completion still comes through FetchCompleted.
            Me.FetchAsync(assemblyName, typeName, search, Nothing)
        End Sub
        
        Public Overloads Sub FetchAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal userState As Object)
            If (Me.FetchOperationCompleted Is Nothing) Then
                Me.FetchOperationCompleted = AddressOf Me.OnFetchOperationCompleted
            End If
            ' Returns at once while the request runs in the background. The callback is posted
            ' through the synchronization context current at this call, so a UI caller gets
            ' FetchCompleted on its own thread.
            Me.InvokeAsync("Fetch", New Object() {assemblyName, typeName, search}, Me.FetchOperationCompleted, userState)
        End Sub
        
        Private Sub OnFetchOperationCompleted(ByVal arg As Object)
            ' FetchCompletedEvent is the event's hidden delegate field; with no handler attached
            ' at completion, the result is dropped without building event arguments.
            If (Not (Me.FetchCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchCompleted(Me, New FetchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://gateway.example/LORVEBEX/List", RequestNamespace:="http://gateway.example/LORVEBEX", ResponseNamespace:="http://gateway.example/LORVEBEX", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function List(ByVal assemblyName As String, ByVal typeName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal search() As Byte) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Same request shape as Fetch under the List action, with the response bytes in index
            ' 0.
            Dim results() As Object = Me.Invoke("List", New Object() {assemblyName, typeName, search})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub ListAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte)
            Me.ListAsync(assemblyName, typeName, search, Nothing)
        End Sub
        
        Public Overloads Sub ListAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal userState As Object)
            If (Me.ListOperationCompleted Is Nothing) Then
                Me.ListOperationCompleted = AddressOf Me.OnListOperationCompleted
            End If
            ' As with FetchAsync, the callback is created once, and userState comes back unchanged
            ' in ListCompletedEventArgs to tell concurrent calls apart.
            Me.InvokeAsync("List", New Object() {assemblyName, typeName, search}, Me.ListOperationCompleted, userState)
        End Sub
        
        Private Sub OnListOperationCompleted(ByVal arg As Object)
            ' Without a ListCompleted handler at completion time, the response is discarded.
            If (Not (Me.ListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ListCompleted(Me, New ListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://gateway.example/LORVEBEX/PagedList", RequestNamespace:="http://gateway.example/LORVEBEX", ResponseNamespace:="http://gateway.example/LORVEBEX", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PagedList(ByVal assemblyName As String, ByVal typeName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal search() As Byte, ByVal pageNumber As Integer, ByVal pageSize As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' pageNumber and pageSize are sent as integers after the search bytes; the array order
            ' must follow this method's parameter order.
            Dim results() As Object = Me.Invoke("PagedList", New Object() {assemblyName, typeName, search, pageNumber, pageSize})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub PagedListAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal pageNumber As Integer, ByVal pageSize As Integer)
            Me.PagedListAsync(assemblyName, typeName, search, pageNumber, pageSize, Nothing)
        End Sub
        
        Public Overloads Sub PagedListAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal pageNumber As Integer, ByVal pageSize As Integer, ByVal userState As Object)
            If (Me.PagedListOperationCompleted Is Nothing) Then
                Me.PagedListOperationCompleted = AddressOf Me.OnPagedListOperationCompleted
            End If
            ' Sends the same five values as PagedList, plus userState, which
            ' PagedListCompletedEventArgs returns unchanged.
            Me.InvokeAsync("PagedList", New Object() {assemblyName, typeName, search, pageNumber, pageSize}, Me.PagedListOperationCompleted, userState)
        End Sub
        
        Private Sub OnPagedListOperationCompleted(ByVal arg As Object)
            If (Not (Me.PagedListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PagedListCompleted(Me, New PagedListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://gateway.example/LORVEBEX/Update", RequestNamespace:="http://gateway.example/LORVEBEX", ResponseNamespace:="http://gateway.example/LORVEBEX", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Update(ByVal assemblyName As String, ByVal typeName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal bo() As Byte) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Update, Insert and Delete are synchronous only; each sends the serialized business
            ' object instead of search criteria and returns the service's response bytes.
            Dim results() As Object = Me.Invoke("Update", New Object() {assemblyName, typeName, bo})
            Return CType(results(0),Byte())
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://gateway.example/LORVEBEX/Insert", RequestNamespace:="http://gateway.example/LORVEBEX", ResponseNamespace:="http://gateway.example/LORVEBEX", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Insert(ByVal assemblyName As String, ByVal typeName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal bo() As Byte) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("Insert", New Object() {assemblyName, typeName, bo})
            Return CType(results(0),Byte())
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://gateway.example/LORVEBEX/Delete", RequestNamespace:="http://gateway.example/LORVEBEX", ResponseNamespace:="http://gateway.example/LORVEBEX", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Delete(ByVal assemblyName As String, ByVal typeName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal bo() As Byte) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("Delete", New Object() {assemblyName, typeName, bo})
            Return CType(results(0),Byte())
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://gateway.example/LORVEBEX/FetchTotal", RequestNamespace:="http://gateway.example/LORVEBEX", ResponseNamespace:="http://gateway.example/LORVEBEX", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchTotal(ByVal assemblyName As String, ByVal typeName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal search() As Byte) As Long
            Dim results() As Object = Me.Invoke("FetchTotal", New Object() {assemblyName, typeName, search})
            ' FetchTotal returns a count rather than bytes; the unboxing cast throws if the
            ' response value is not a Long.
            Return CType(results(0),Long)
        End Function
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing address is not local, so no Uri is built for it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address throws UriFormatException here, which then reaches
            ' the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
End Namespace
