' Provides a client proxy for a gateway service contract whose operations take an assembly name, a
' type name and a byte array, and return a byte array, or a Long for FetchTotal. Each operation
' can be called three ways: as a blocking call, as a Begin/End pair (both forwarded to the base
' class Channel), or as an event-based XxxAsync method. The XxxAsync path packs the arguments into
' an Object array and hands it to ClientBase.InvokeAsync together with three cached delegates.
' InvokeAsync calls OnBeginXxx to unpack the array and start BeginXxx, then OnEndXxx to finish the
' call and box its result, and last OnXxxCompleted, which wraps the outcome in event args and
' raises XxxCompleted. The delegate fields are the only state this class adds, and the packing
' order in each XxxAsync must match the indexes read back in OnBeginXxx.
Imports System.ComponentModel
Imports System.ServiceModel

Namespace GatewayWcfEntry

    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these members. The class both derives from
    ''' ClientBase and implements the contract, so it can be passed wherever IGatewayEntry is
    ''' expected, and every contract member forwards to the base class channel.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class GatewayEntryClient
        Inherits System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry)
        Implements Unique.Base.GatewayWcfEntry.IGatewayEntry
        
        ''' <summary>
        ''' Each operation has a trio of delegate fields. They stay Nothing until the first XxxAsync
        ''' call on this instance creates them, and every later call reuses them instead of
        ''' allocating new delegates.
        ''' </summary>
        Private onBeginHelloDelegate As BeginOperationDelegate
        
        ''' <summary>
        ''' The end delegate lets InvokeAsync finish the call and collect its results as an Object
        ''' array without knowing the operation's signature.
        ''' </summary>
        Private onEndHelloDelegate As EndOperationDelegate
        
        ''' <summary>
        ''' InvokeAsync posts this callback to the synchronization context captured when the call
        ''' began, so HelloCompleted is raised there (for example a UI thread) rather than on the
        ''' thread that finished the I/O.
        ''' </summary>
        Private onHelloCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Fetch trio, filled lazily by FetchAsync on the same pattern as Hello.
        ''' </summary>
        Private onBeginFetchDelegate As BeginOperationDelegate
        
        Private onEndFetchDelegate As EndOperationDelegate
        
        Private onFetchCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' List trio, filled lazily by ListAsync.
        ''' </summary>
        Private onBeginListDelegate As BeginOperationDelegate
        
        Private onEndListDelegate As EndOperationDelegate
        
        Private onListCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' PagedList trio, filled lazily by PagedListAsync.
        ''' </summary>
        Private onBeginPagedListDelegate As BeginOperationDelegate
        
        Private onEndPagedListDelegate As EndOperationDelegate
        
        Private onPagedListCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Update trio, filled lazily by UpdateAsync.
        ''' </summary>
        Private onBeginUpdateDelegate As BeginOperationDelegate
        
        Private onEndUpdateDelegate As EndOperationDelegate
        
        Private onUpdateCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Insert trio, filled lazily by InsertAsync.
        ''' </summary>
        Private onBeginInsertDelegate As BeginOperationDelegate
        
        Private onEndInsertDelegate As EndOperationDelegate
        
        Private onInsertCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delete trio, filled lazily by DeleteAsync.
        ''' </summary>
        Private onBeginDeleteDelegate As BeginOperationDelegate
        
        Private onEndDeleteDelegate As EndOperationDelegate
        
        Private onDeleteCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' FetchTotal trio. Its end delegate boxes a Long instead of a byte array.
        ''' </summary>
        Private onBeginFetchTotalDelegate As BeginOperationDelegate
        
        Private onEndFetchTotalDelegate As EndOperationDelegate
        
        Private onFetchTotalCompletedDelegate As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Takes the binding and address from the application configuration for this contract. With
        ''' no name given, the base class can only choose when a single matching endpoint is
        ''' configured.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks a named endpoint element from configuration, which is needed when several
        ''' endpoints share the contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the binding from the named configuration but sends calls to remoteAddress, given
        ''' as a URI string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as above, but the address is an EndpointAddress, so identity and headers set on it
        ''' go with the calls.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client from code only, with no configuration file needed.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Hello returns nothing, so its completion uses plain AsyncCompletedEventArgs, which carry
        ''' only the error, cancellation flag and user state.
        ''' </summary>
        Public Event HelloCompleted As System.EventHandler(Of System.ComponentModel.AsyncCompletedEventArgs)
        
        ''' <summary>
        ''' Raised by OnFetchCompleted after FetchAsync finishes, whether it succeeds or fails;
        ''' handlers should check the Error property of the args first.
        ''' </summary>
        Public Event FetchCompleted As System.EventHandler(Of Unique.Base.GatewayWcfEntry.FetchCompletedEventArgs)
        
        ''' <summary>
        ''' Raised by OnListCompleted after ListAsync finishes.
        ''' </summary>
        Public Event ListCompleted As System.EventHandler(Of Unique.Base.GatewayWcfEntry.ListCompletedEventArgs)
        
        ''' <summary>
        ''' Raised by OnPagedListCompleted after PagedListAsync finishes.
        ''' </summary>
        Public Event PagedListCompleted As System.EventHandler(Of Unique.Base.GatewayWcfEntry.PagedListCompletedEventArgs)
        
        ''' <summary>
        ''' Raised by OnUpdateCompleted after UpdateAsync finishes.
        ''' </summary>
        Public Event UpdateCompleted As System.EventHandler(Of Unique.Base.GatewayWcfEntry.UpdateCompletedEventArgs)
        
        ''' <summary>
        ''' Raised by OnInsertCompleted after InsertAsync finishes.
        ''' </summary>
        Public Event InsertCompleted As System.EventHandler(Of Unique.Base.GatewayWcfEntry.InsertCompletedEventArgs)
        
        ''' <summary>
        ''' Raised by OnDeleteCompleted after DeleteAsync finishes.
        ''' </summary>
        Public Event DeleteCompleted As System.EventHandler(Of Unique.Base.GatewayWcfEntry.DeleteCompletedEventArgs)
        
        ''' <summary>
        ''' Raised by OnFetchTotalCompleted; its args are built from an Object array holding a boxed
        ''' Long.
        ''' </summary>
        Public Event FetchTotalCompleted As System.EventHandler(Of Unique.Base.GatewayWcfEntry.FetchTotalCompletedEventArgs)
        
        ''' <summary>
        ''' Blocks until the service replies. Transport errors and faults come back to the caller as
        ''' exceptions.
        ''' </summary>
        Public Sub Hello() Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.Hello
            MyBase.Channel.Hello
        End Sub
        
        ''' <summary>
        ''' EditorBrowsable Advanced hides the Begin/End pair from default IntelliSense lists,
        ''' leaving the XxxAsync methods as the visible async form. The callback and asyncState are
        ''' passed through untouched.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginHello(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.BeginHello
            Return MyBase.Channel.BeginHello(callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive the IAsyncResult returned by BeginHello on this client. It waits if the
        ''' call is still running and rethrows any error it hit.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Sub EndHello(ByVal result As System.IAsyncResult) Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.EndHello
            MyBase.Channel.EndHello(result)
        End Sub
        
        ''' <summary>
        ''' inValues is ignored because HelloAsync passes Nothing; the operation has no arguments to
        ''' unpack.
        ''' </summary>
        Private Function OnBeginHello(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginHello(callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns Nothing as the results array, so e.Results is Nothing in OnHelloCompleted, which
        ''' never reads it.
        ''' </summary>
        Private Function OnEndHello(ByVal result As System.IAsyncResult) As Object()
            Me.EndHello(result)
            Return Nothing
        End Function
        
        Private Sub OnHelloCompleted(ByVal state As Object)
            ' Skips the cast and the args allocation when no handler is attached. The cast holds
            ' because InvokeAsync always passes InvokeAsyncCompletedEventArgs as the state.
            If (Not (Me.HelloCompletedEvent) Is Nothing) Then
                Dim e As System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry).InvokeAsyncCompletedEventArgs)
                RaiseEvent HelloCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes Nothing as userState, so handlers cannot tell overlapping Hello calls apart; use
        ''' the other overload for that.
        ''' </summary>
        Public Sub HelloAsync()
            Me.HelloAsync(Nothing)
        End Sub
        
        Public Sub HelloAsync(ByVal userState As Object)
            If (Me.onBeginHelloDelegate Is Nothing) Then
                Me.onBeginHelloDelegate = AddressOf Me.OnBeginHello
            End If
            If (Me.onEndHelloDelegate Is Nothing) Then
                Me.onEndHelloDelegate = AddressOf Me.OnEndHello
            End If
            If (Me.onHelloCompletedDelegate Is Nothing) Then
                Me.onHelloCompletedDelegate = AddressOf Me.OnHelloCompleted
            End If
            ' InvokeAsync returns at once. The Begin, End and Completed delegates then run in that
            ' order as the call progresses.
            MyBase.InvokeAsync(Me.onBeginHelloDelegate, Nothing, Me.onEndHelloDelegate, Me.onHelloCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Returns the byte array the service sends back. The meaning of the bytes in search and in
        ''' the reply is set by the service, not here.
        ''' </summary>
        Public Function Fetch(ByVal assemblyName As String, ByVal typename As String, ByVal search() As Byte) As Byte() Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.Fetch
            Return MyBase.Channel.Fetch(assemblyName, typename, search)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginFetch(ByVal assemblyName As String, ByVal typename As String, ByVal search() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.BeginFetch
            Return MyBase.Channel.BeginFetch(assemblyName, typename, search, callback, asyncState)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndFetch(ByVal result As System.IAsyncResult) As Byte() Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.EndFetch
            ' Returns the reply bytes, or rethrows the error the call hit.
            Return MyBase.Channel.EndFetch(result)
        End Function
        
        ''' <summary>
        ''' Reads back the Object array built in FetchAsync: index 0 is the assembly name, 1 the
        ''' type name, 2 the search bytes. Changing the packing order breaks these casts.
        ''' </summary>
        Private Function OnBeginFetch(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim assemblyName As String = CType(inValues(0),String)
            Dim typename As String = CType(inValues(1),String)
            Dim search() As Byte = CType(inValues(2),Byte())
            Return Me.BeginFetch(assemblyName, typename, search, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Wraps the single reply in a one-element array, so e.Results(0) is the byte array. If
        ''' EndFetch throws, InvokeAsync catches it, e.Results stays Nothing and e.Error holds the
        ''' exception.
        ''' </summary>
        Private Function OnEndFetch(ByVal result As System.IAsyncResult) As Object()
            Dim retVal() As Byte = Me.EndFetch(result)
            Return New Object() {retVal}
        End Function
        
        Private Sub OnFetchCompleted(ByVal state As Object)
            If (Not (Me.FetchCompletedEvent) Is Nothing) Then
                ' Passes the whole results array to FetchCompletedEventArgs along with the error,
                ' cancellation flag and user state.
                Dim e As System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry).InvokeAsyncCompletedEventArgs)
                RaiseEvent FetchCompleted(Me, New FetchCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Convenience overload with no user state.
        ''' </summary>
        Public Sub FetchAsync(ByVal assemblyName As String, ByVal typename As String, ByVal search() As Byte)
            Me.FetchAsync(assemblyName, typename, search, Nothing)
        End Sub
        
        Public Sub FetchAsync(ByVal assemblyName As String, ByVal typename As String, ByVal search() As Byte, ByVal userState As Object)
            If (Me.onBeginFetchDelegate Is Nothing) Then
                Me.onBeginFetchDelegate = AddressOf Me.OnBeginFetch
            End If
            If (Me.onEndFetchDelegate Is Nothing) Then
                Me.onEndFetchDelegate = AddressOf Me.OnEndFetch
            End If
            If (Me.onFetchCompletedDelegate Is Nothing) Then
                Me.onFetchCompletedDelegate = AddressOf Me.OnFetchCompleted
            End If
            ' The array order {assemblyName, typename, search} is the contract that OnBeginFetch
            ' relies on.
            MyBase.InvokeAsync(Me.onBeginFetchDelegate, New Object() {assemblyName, typename, search}, Me.onEndFetchDelegate, Me.onFetchCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Same shape as Fetch: assembly name, type name and search bytes in, reply bytes out.
        ''' </summary>
        Public Function List(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte) As Byte() Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.List
            Return MyBase.Channel.List(assemblyName, typeName, search)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginList(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.BeginList
            Return MyBase.Channel.BeginList(assemblyName, typeName, search, callback, asyncState)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndList(ByVal result As System.IAsyncResult) As Byte() Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.EndList
            Return MyBase.Channel.EndList(result)
        End Function
        
        ''' <summary>
        ''' Index order must match ListAsync: 0 assembly name, 1 type name, 2 search bytes.
        ''' </summary>
        Private Function OnBeginList(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim assemblyName As String = CType(inValues(0),String)
            Dim typeName As String = CType(inValues(1),String)
            Dim search() As Byte = CType(inValues(2),Byte())
            Return Me.BeginList(assemblyName, typeName, search, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' e.Results(0) will hold the reply bytes, or the array stays Nothing if EndList threw.
        ''' </summary>
        Private Function OnEndList(ByVal result As System.IAsyncResult) As Object()
            Dim retVal() As Byte = Me.EndList(result)
            Return New Object() {retVal}
        End Function
        
        Private Sub OnListCompleted(ByVal state As Object)
            If (Not (Me.ListCompletedEvent) Is Nothing) Then
                ' Wraps the outcome in ListCompletedEventArgs only when a handler is attached.
                Dim e As System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry).InvokeAsyncCompletedEventArgs)
                RaiseEvent ListCompleted(Me, New ListCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Sub ListAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte)
            Me.ListAsync(assemblyName, typeName, search, Nothing)
        End Sub
        
        Public Sub ListAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal userState As Object)
            If (Me.onBeginListDelegate Is Nothing) Then
                Me.onBeginListDelegate = AddressOf Me.OnBeginList
            End If
            If (Me.onEndListDelegate Is Nothing) Then
                Me.onEndListDelegate = AddressOf Me.OnEndList
            End If
            If (Me.onListCompletedDelegate Is Nothing) Then
                Me.onListCompletedDelegate = AddressOf Me.OnListCompleted
            End If
            ' Packs the three arguments in the order OnBeginList reads them.
            MyBase.InvokeAsync(Me.onBeginListDelegate, New Object() {assemblyName, typeName, search}, Me.onEndListDelegate, Me.onListCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' pageNumber and pageSize are sent unchanged; how they are counted and bounded is decided
        ''' by the service.
        ''' </summary>
        Public Function PagedList(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal pageNumber As Integer, ByVal pageSize As Integer) As Byte() Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.PagedList
            Return MyBase.Channel.PagedList(assemblyName, typeName, search, pageNumber, pageSize)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginPagedList(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal pageNumber As Integer, ByVal pageSize As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.BeginPagedList
            Return MyBase.Channel.BeginPagedList(assemblyName, typeName, search, pageNumber, pageSize, callback, asyncState)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndPagedList(ByVal result As System.IAsyncResult) As Byte() Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.EndPagedList
            Return MyBase.Channel.EndPagedList(result)
        End Function
        
        ''' <summary>
        ''' Unpacks five values. The two Integers were boxed when PagedListAsync built the array,
        ''' and CType unboxes them here.
        ''' </summary>
        Private Function OnBeginPagedList(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim assemblyName As String = CType(inValues(0),String)
            Dim typeName As String = CType(inValues(1),String)
            Dim search() As Byte = CType(inValues(2),Byte())
            ' For example, PagedListAsync(a, t, s, 2, 25) packs {a, t, s, 2, 25}, so index 3 gives
            ' pageNumber 2 and index 4 gives pageSize 25. Swapping the two in the packing would
            ' silently swap page and size.
            Dim pageNumber As Integer = CType(inValues(3),Integer)
            Dim pageSize As Integer = CType(inValues(4),Integer)
            Return Me.BeginPagedList(assemblyName, typeName, search, pageNumber, pageSize, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' One-element results array holding the page's reply bytes.
        ''' </summary>
        Private Function OnEndPagedList(ByVal result As System.IAsyncResult) As Object()
            Dim retVal() As Byte = Me.EndPagedList(result)
            Return New Object() {retVal}
        End Function
        
        Private Sub OnPagedListCompleted(ByVal state As Object)
            If (Not (Me.PagedListCompletedEvent) Is Nothing) Then
                ' The cast depends on InvokeAsync supplying its own completed-args type as the
                ' state.
                Dim e As System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry).InvokeAsyncCompletedEventArgs)
                RaiseEvent PagedListCompleted(Me, New PagedListCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Sub PagedListAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal pageNumber As Integer, ByVal pageSize As Integer)
            Me.PagedListAsync(assemblyName, typeName, search, pageNumber, pageSize, Nothing)
        End Sub
        
        Public Sub PagedListAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal pageNumber As Integer, ByVal pageSize As Integer, ByVal userState As Object)
            If (Me.onBeginPagedListDelegate Is Nothing) Then
                Me.onBeginPagedListDelegate = AddressOf Me.OnBeginPagedList
            End If
            If (Me.onEndPagedListDelegate Is Nothing) Then
                Me.onEndPagedListDelegate = AddressOf Me.OnEndPagedList
            End If
            If (Me.onPagedListCompletedDelegate Is Nothing) Then
                Me.onPagedListCompletedDelegate = AddressOf Me.OnPagedListCompleted
            End If
            ' Packing order must stay {assemblyName, typeName, search, pageNumber, pageSize} to
            ' match OnBeginPagedList.
            MyBase.InvokeAsync(Me.onBeginPagedListDelegate, New Object() {assemblyName, typeName, search, pageNumber, pageSize}, Me.onEndPagedListDelegate, Me.onPagedListCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Sends bo as the payload and returns the byte array the service replies with.
        ''' </summary>
        Public Function Update(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte) As Byte() Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.Update
            Return MyBase.Channel.Update(assemblyName, typeName, bo)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginUpdate(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.BeginUpdate
            Return MyBase.Channel.BeginUpdate(assemblyName, typeName, bo, callback, asyncState)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndUpdate(ByVal result As System.IAsyncResult) As Byte() Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.EndUpdate
            Return MyBase.Channel.EndUpdate(result)
        End Function
        
        ''' <summary>
        ''' Index 2 carries the bo payload rather than search bytes; indexes 0 and 1 are the
        ''' assembly and type names as in the other operations.
        ''' </summary>
        Private Function OnBeginUpdate(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim assemblyName As String = CType(inValues(0),String)
            Dim typeName As String = CType(inValues(1),String)
            Dim bo() As Byte = CType(inValues(2),Byte())
            Return Me.BeginUpdate(assemblyName, typeName, bo, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' e.Results(0) will hold the reply bytes from EndUpdate.
        ''' </summary>
        Private Function OnEndUpdate(ByVal result As System.IAsyncResult) As Object()
            Dim retVal() As Byte = Me.EndUpdate(result)
            Return New Object() {retVal}
        End Function
        
        Private Sub OnUpdateCompleted(ByVal state As Object)
            If (Not (Me.UpdateCompletedEvent) Is Nothing) Then
                ' Raises UpdateCompleted with the results array, error, cancellation flag and user
                ' state.
                Dim e As System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry).InvokeAsyncCompletedEventArgs)
                RaiseEvent UpdateCompleted(Me, New UpdateCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Sub UpdateAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte)
            Me.UpdateAsync(assemblyName, typeName, bo, Nothing)
        End Sub
        
        Public Sub UpdateAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte, ByVal userState As Object)
            If (Me.onBeginUpdateDelegate Is Nothing) Then
                Me.onBeginUpdateDelegate = AddressOf Me.OnBeginUpdate
            End If
            If (Me.onEndUpdateDelegate Is Nothing) Then
                Me.onEndUpdateDelegate = AddressOf Me.OnEndUpdate
            End If
            If (Me.onUpdateCompletedDelegate Is Nothing) Then
                Me.onUpdateCompletedDelegate = AddressOf Me.OnUpdateCompleted
            End If
            ' Array order {assemblyName, typeName, bo} must match OnBeginUpdate.
            MyBase.InvokeAsync(Me.onBeginUpdateDelegate, New Object() {assemblyName, typeName, bo}, Me.onEndUpdateDelegate, Me.onUpdateCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Same signature as Update; the payload goes to the Insert operation instead.
        ''' </summary>
        Public Function Insert(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte) As Byte() Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.Insert
            Return MyBase.Channel.Insert(assemblyName, typeName, bo)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginInsert(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.BeginInsert
            Return MyBase.Channel.BeginInsert(assemblyName, typeName, bo, callback, asyncState)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndInsert(ByVal result As System.IAsyncResult) As Byte() Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.EndInsert
            Return MyBase.Channel.EndInsert(result)
        End Function
        
        ''' <summary>
        ''' Unpacks the array built by InsertAsync in the same three-slot order.
        ''' </summary>
        Private Function OnBeginInsert(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim assemblyName As String = CType(inValues(0),String)
            Dim typeName As String = CType(inValues(1),String)
            Dim bo() As Byte = CType(inValues(2),Byte())
            Return Me.BeginInsert(assemblyName, typeName, bo, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' One-element results array for InsertCompletedEventArgs.
        ''' </summary>
        Private Function OnEndInsert(ByVal result As System.IAsyncResult) As Object()
            Dim retVal() As Byte = Me.EndInsert(result)
            Return New Object() {retVal}
        End Function
        
        Private Sub OnInsertCompleted(ByVal state As Object)
            If (Not (Me.InsertCompletedEvent) Is Nothing) Then
                ' Runs on the context captured at InsertAsync time.
                Dim e As System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry).InvokeAsyncCompletedEventArgs)
                RaiseEvent InsertCompleted(Me, New InsertCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Sub InsertAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte)
            Me.InsertAsync(assemblyName, typeName, bo, Nothing)
        End Sub
        
        Public Sub InsertAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte, ByVal userState As Object)
            If (Me.onBeginInsertDelegate Is Nothing) Then
                Me.onBeginInsertDelegate = AddressOf Me.OnBeginInsert
            End If
            If (Me.onEndInsertDelegate Is Nothing) Then
                Me.onEndInsertDelegate = AddressOf Me.OnEndInsert
            End If
            If (Me.onInsertCompletedDelegate Is Nothing) Then
                Me.onInsertCompletedDelegate = AddressOf Me.OnInsertCompleted
            End If
            ' Packs the arguments in the order OnBeginInsert reads them.
            MyBase.InvokeAsync(Me.onBeginInsertDelegate, New Object() {assemblyName, typeName, bo}, Me.onEndInsertDelegate, Me.onInsertCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' Same signature as Update and Insert, sent to the Delete operation.
        ''' </summary>
        Public Function Delete(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte) As Byte() Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.Delete
            Return MyBase.Channel.Delete(assemblyName, typeName, bo)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginDelete(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.BeginDelete
            Return MyBase.Channel.BeginDelete(assemblyName, typeName, bo, callback, asyncState)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndDelete(ByVal result As System.IAsyncResult) As Byte() Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.EndDelete
            Return MyBase.Channel.EndDelete(result)
        End Function
        
        ''' <summary>
        ''' Unpacks the array built by DeleteAsync in the same three-slot order.
        ''' </summary>
        Private Function OnBeginDelete(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim assemblyName As String = CType(inValues(0),String)
            Dim typeName As String = CType(inValues(1),String)
            Dim bo() As Byte = CType(inValues(2),Byte())
            Return Me.BeginDelete(assemblyName, typeName, bo, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' One-element results array for DeleteCompletedEventArgs.
        ''' </summary>
        Private Function OnEndDelete(ByVal result As System.IAsyncResult) As Object()
            Dim retVal() As Byte = Me.EndDelete(result)
            Return New Object() {retVal}
        End Function
        
        Private Sub OnDeleteCompleted(ByVal state As Object)
            If (Not (Me.DeleteCompletedEvent) Is Nothing) Then
                ' Skips the work when no handler is attached to DeleteCompleted.
                Dim e As System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry).InvokeAsyncCompletedEventArgs)
                RaiseEvent DeleteCompleted(Me, New DeleteCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Sub DeleteAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte)
            Me.DeleteAsync(assemblyName, typeName, bo, Nothing)
        End Sub
        
        Public Sub DeleteAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal bo() As Byte, ByVal userState As Object)
            If (Me.onBeginDeleteDelegate Is Nothing) Then
                Me.onBeginDeleteDelegate = AddressOf Me.OnBeginDelete
            End If
            If (Me.onEndDeleteDelegate Is Nothing) Then
                Me.onEndDeleteDelegate = AddressOf Me.OnEndDelete
            End If
            If (Me.onDeleteCompletedDelegate Is Nothing) Then
                Me.onDeleteCompletedDelegate = AddressOf Me.OnDeleteCompleted
            End If
            ' Packs the arguments in the order OnBeginDelete reads them.
            MyBase.InvokeAsync(Me.onBeginDeleteDelegate, New Object() {assemblyName, typeName, bo}, Me.onEndDeleteDelegate, Me.onDeleteCompletedDelegate, userState)
        End Sub
        
        ''' <summary>
        ''' The only operation that returns a Long instead of a byte array; it takes the same search
        ''' bytes as Fetch and List.
        ''' </summary>
        Public Function FetchTotal(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte) As Long Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.FetchTotal
            Return MyBase.Channel.FetchTotal(assemblyName, typeName, search)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BeginFetchTotal(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.BeginFetchTotal
            Return MyBase.Channel.BeginFetchTotal(assemblyName, typeName, search, callback, asyncState)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function EndFetchTotal(ByVal result As System.IAsyncResult) As Long Implements Unique.Base.GatewayWcfEntry.IGatewayEntry.EndFetchTotal
            Return MyBase.Channel.EndFetchTotal(result)
        End Function
        
        ''' <summary>
        ''' Same index layout as Fetch: 0 assembly name, 1 type name, 2 search bytes.
        ''' </summary>
        Private Function OnBeginFetchTotal(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Dim assemblyName As String = CType(inValues(0),String)
            Dim typeName As String = CType(inValues(1),String)
            Dim search() As Byte = CType(inValues(2),Byte())
            Return Me.BeginFetchTotal(assemblyName, typeName, search, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' The Long is boxed into the Object array, so e.Results(0) is a boxed Long, for example
        ''' 42L, and must be unboxed by the event args.
        ''' </summary>
        Private Function OnEndFetchTotal(ByVal result As System.IAsyncResult) As Object()
            Dim retVal As Long = Me.EndFetchTotal(result)
            Return New Object() {retVal}
        End Function
        
        Private Sub OnFetchTotalCompleted(ByVal state As Object)
            If (Not (Me.FetchTotalCompletedEvent) Is Nothing) Then
                ' The cast relies on InvokeAsync passing its own completed-args type as the state.
                Dim e As System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of Unique.Base.GatewayWcfEntry.IGatewayEntry).InvokeAsyncCompletedEventArgs)
                RaiseEvent FetchTotalCompleted(Me, New FetchTotalCompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
            End If
        End Sub
        
        Public Sub FetchTotalAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte)
            Me.FetchTotalAsync(assemblyName, typeName, search, Nothing)
        End Sub
        
        Public Sub FetchTotalAsync(ByVal assemblyName As String, ByVal typeName As String, ByVal search() As Byte, ByVal userState As Object)
            If (Me.onBeginFetchTotalDelegate Is Nothing) Then
                Me.onBeginFetchTotalDelegate = AddressOf Me.OnBeginFetchTotal
            End If
            If (Me.onEndFetchTotalDelegate Is Nothing) Then
                Me.onEndFetchTotalDelegate = AddressOf Me.OnEndFetchTotal
            End If
            If (Me.onFetchTotalCompletedDelegate Is Nothing) Then
                Me.onFetchTotalCompletedDelegate = AddressOf Me.OnFetchTotalCompleted
            End If
            ' Packs the arguments in the order OnBeginFetchTotal reads them.
            MyBase.InvokeAsync(Me.onBeginFetchTotalDelegate, New Object() {assemblyName, typeName, search}, Me.onEndFetchTotalDelegate, Me.onFetchTotalCompletedDelegate, userState)
        End Sub
        
    End Class
    
End Namespace
