' Wraps a remote SOAP service as a client object. Each operation has a blocking method that calls
' Invoke and casts the first result element. It also has an async pair that lazily caches a
' SendOrPostCallback and calls InvokeAsync. When the call completes, that callback wraps the
' InvokeCompletedEventArgs in a typed event-args class and raises the matching Completed event.
' The Url and UseDefaultCredentials shadows share one flag, so default credentials that were
' switched on automatically for a localhost endpoint are switched off when Url moves to a
' non-local endpoint. Each typed event-args class keeps the raw result array and only hands out
' Result after checking for an error or a cancellation.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WS
    
    ''' <summary>
    ''' Every operation below sends its request under this binding's namespace, which must match the
    ''' one the service expects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://service.example/LORVEBEX")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Created by the first PerformActionAsync call and reused by later calls, so repeated
        ''' async calls don't allocate a new delegate each time.
        ''' </summary>
        Protected PerformActionOperationCompleted As System.Threading.SendOrPostCallback

        Private PerformSPActionOperationCompleted As System.Threading.SendOrPostCallback

        Private RespondOperationCompleted As System.Threading.SendOrPostCallback

        Private TestDatabaseConnectionOperationCompleted As System.Threading.SendOrPostCallback

        Private ViewCurrentUserOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' False only while default credentials were switched on automatically by the constructor
        ''' and no caller has set UseDefaultCredentials since; the Url setter reads it to decide
        ''' whether it may clear those credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        ''' <summary>
        ''' Raised after every Url assignment, including the one made inside the constructor, even
        ''' when the new value equals the old one.
        ''' </summary>
        Protected Event UrlChanged As UrlChangedEventHandler

        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning through Me goes through the shadowed setter below, so the credential check
            ' and UrlChanged both run here too.
            Me.Url = "http://localhost:1492/LORVEBEX/Service.asmx"
            ' The default endpoint is on localhost with a port of 1024 or higher, so this branch
            ' is taken unless IsLocalFileSystemWebService changes.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Setting through the shadowed property marks the flag true, so the next line must
                ' come after it to record that the credentials were set automatically, not by a
                ' caller.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Marks the credentials as explicit, so a later Url change never clears them.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are cleared only when all three hold: the old Url is local, they
                ' were set automatically, and the new Url is not local. For example, moving from
                ' localhost port 1492 to a remote host turns them off, but if the caller had set
                ' UseDefaultCredentials themselves they stay on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the explicit flag stays false.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
                RaiseEvent UrlChanged()
            End Set
        End Property

        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any caller assignment, even to the current value, stops the Url setter from
                ' changing credentials later.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        '''<remarks/>
        Public Event PerformActionCompleted As PerformActionCompletedEventHandler

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/LORVEBEX/PerformAction", RequestNamespace:="http://service.example/LORVEBEX", ResponseNamespace:="http://service.example/LORVEBEX", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PerformAction(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal p_SerializedModelState() As Byte) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Invoke sends the byte array as base64 inside a wrapped literal SOAP request and
            ' returns the response elements in order, so index 0 is the return value; a SOAP fault
            ' or transport failure comes out of Invoke as an exception.
            Dim results() As Object = Me.Invoke("PerformAction", New Object() {p_SerializedModelState})
            Return CType(results(0),Byte())
        End Function

        '''<remarks/>
        Public Overloads Sub PerformActionAsync(ByVal p_SerializedModelState() As Byte)
            ' Passes Nothing as userState, so a completion handler can't tell apart overlapping
            ' calls made through this overload.
            Me.PerformActionAsync(p_SerializedModelState, Nothing)
        End Sub

        '''<remarks/>
        Public Overridable Overloads Sub PerformActionAsync(ByVal p_SerializedModelState() As Byte, ByVal userState As Object)
            If (Me.PerformActionOperationCompleted Is Nothing) Then
                Me.PerformActionOperationCompleted = AddressOf Me.OnPerformActionOperationCompleted
            End If
            ' Returns at once; when the call finishes, the cached callback receives an
            ' InvokeCompletedEventArgs holding the results, error, cancelled flag and userState.
            Me.InvokeAsync("PerformAction", New Object() {p_SerializedModelState}, Me.PerformActionOperationCompleted, userState)
        End Sub

        Protected Sub OnPerformActionOperationCompleted(ByVal arg As Object)
            ' PerformActionCompletedEvent is the hidden field Visual Basic creates for the event;
            ' checking it skips building event args when nobody has subscribed.
            If (Not (Me.PerformActionCompletedEvent) Is Nothing) Then
                ' The cast relies on InvokeAsync always handing this callback an
                ' InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PerformActionCompleted(Me, New PerformActionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Lets code that already holds a finished PerformActionCompletedEventArgs raise the event
        ''' directly, bypassing the conversion above.
        ''' </summary>
        Protected Sub OnPerformActionOperationCompleted(ByVal evtArgs As PerformActionCompletedEventArgs)
            RaiseEvent PerformActionCompleted(Me, evtArgs)
        End Sub

        '''<remarks/>
        Public Event PerformSPActionCompleted As PerformSPActionCompletedEventHandler

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/LORVEBEX/PerformSPAction", RequestNamespace:="http://service.example/LORVEBEX", ResponseNamespace:="http://service.example/LORVEBEX", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PerformSPAction(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal p_SerializedModelState() As Byte) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Same request shape as PerformAction, but sent as the separate PerformSPAction
            ' operation.
            Dim results() As Object = Me.Invoke("PerformSPAction", New Object() {p_SerializedModelState})
            Return CType(results(0),Byte())
        End Function

        '''<remarks/>
        Public Overloads Sub PerformSPActionAsync(ByVal p_SerializedModelState() As Byte)
            Me.PerformSPActionAsync(p_SerializedModelState, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub PerformSPActionAsync(ByVal p_SerializedModelState() As Byte, ByVal userState As Object)
            If (Me.PerformSPActionOperationCompleted Is Nothing) Then
                Me.PerformSPActionOperationCompleted = AddressOf Me.OnPerformSPActionOperationCompleted
            End If
            ' Uses its own cached callback, so PerformSPAction completions only reach
            ' PerformSPActionCompleted subscribers.
            Me.InvokeAsync("PerformSPAction", New Object() {p_SerializedModelState}, Me.PerformSPActionOperationCompleted, userState)
        End Sub

        Private Sub OnPerformSPActionOperationCompleted(ByVal arg As Object)
            ' Same subscriber check as for PerformAction; an unsubscribed completion is dropped.
            If (Not (Me.PerformSPActionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PerformSPActionCompleted(Me, New PerformSPActionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        Public Event RespondCompleted As RespondCompletedEventHandler

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/LORVEBEX/Respond", RequestNamespace:="http://service.example/LORVEBEX", ResponseNamespace:="http://service.example/LORVEBEX", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overridable Function Respond() As Boolean
            ' New Object(-1) {} is an empty array, so the request carries no parameters; the first
            ' response element is cast to Boolean.
            Dim results() As Object = Me.Invoke("Respond", New Object(-1) {})
            Return CType(results(0),Boolean)
        End Function

        '''<remarks/>
        Public Overloads Sub RespondAsync()
            Me.RespondAsync(Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub RespondAsync(ByVal userState As Object)
            If (Me.RespondOperationCompleted Is Nothing) Then
                Me.RespondOperationCompleted = AddressOf Me.OnRespondOperationCompleted
            End If
            ' Like the other async calls, results only surface through RespondCompleted; errors
            ' are not thrown here.
            Me.InvokeAsync("Respond", New Object(-1) {}, Me.RespondOperationCompleted, userState)
        End Sub

        Private Sub OnRespondOperationCompleted(ByVal arg As Object)
            If (Not (Me.RespondCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed call still raises the event; the failure is carried in the args and
                ' rethrown only when Result is read.
                RaiseEvent RespondCompleted(Me, New RespondCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        Public Event TestDatabaseConnectionCompleted As TestDatabaseConnectionCompletedEventHandler

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/LORVEBEX/TestDatabaseConnection", RequestNamespace:="http://service.example/LORVEBEX", ResponseNamespace:="http://service.example/LORVEBEX", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overridable Function TestDatabaseConnection() As String
            ' The first response element is cast to String; an empty response element yields
            ' Nothing rather than an error.
            Dim results() As Object = Me.Invoke("TestDatabaseConnection", New Object(-1) {})
            Return CType(results(0),String)
        End Function

        '''<remarks/>
        Public Overloads Sub TestDatabaseConnectionAsync()
            Me.TestDatabaseConnectionAsync(Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub TestDatabaseConnectionAsync(ByVal userState As Object)
            If (Me.TestDatabaseConnectionOperationCompleted Is Nothing) Then
                Me.TestDatabaseConnectionOperationCompleted = AddressOf Me.OnTestDatabaseConnectionOperationCompleted
            End If
            ' Sends no parameters; the String result is read later from
            ' TestDatabaseConnectionCompletedEventArgs.Result.
            Me.InvokeAsync("TestDatabaseConnection", New Object(-1) {}, Me.TestDatabaseConnectionOperationCompleted, userState)
        End Sub

        Private Sub OnTestDatabaseConnectionOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestDatabaseConnectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestDatabaseConnectionCompleted(Me, New TestDatabaseConnectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        Public Event ViewCurrentUserCompleted As ViewCurrentUserCompletedEventHandler

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/LORVEBEX/ViewCurrentUser", RequestNamespace:="http://service.example/LORVEBEX", ResponseNamespace:="http://service.example/LORVEBEX", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overridable Function ViewCurrentUser() As String
            ' Parameterless call whose String result is the first response element.
            Dim results() As Object = Me.Invoke("ViewCurrentUser", New Object(-1) {})
            Return CType(results(0),String)
        End Function

        '''<remarks/>
        Public Overloads Sub ViewCurrentUserAsync()
            Me.ViewCurrentUserAsync(Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub ViewCurrentUserAsync(ByVal userState As Object)
            If (Me.ViewCurrentUserOperationCompleted Is Nothing) Then
                Me.ViewCurrentUserOperationCompleted = AddressOf Me.OnViewCurrentUserOperationCompleted
            End If
            ' Completion is reported through ViewCurrentUserCompleted with the same userState
            ' passed here.
            Me.InvokeAsync("ViewCurrentUser", New Object(-1) {}, Me.ViewCurrentUserOperationCompleted, userState)
        End Sub

        Private Sub OnViewCurrentUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.ViewCurrentUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ViewCurrentUserCompleted(Me, New ViewCurrentUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending call started with this userState; its completion then reports
            ' Cancelled, and reading Result throws.
            MyBase.CancelAsync(userState)
        End Sub

        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            ' A URL with no explicit port reports its scheme's default port, such as 80 for http,
            ' so it fails the 1024 test.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function

        Protected Delegate Sub UrlChangedEventHandler()
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub PerformActionCompletedEventHandler(ByVal sender As Object, ByVal e As PerformActionCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PerformActionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the raw response elements; they are only read through Result, after the error and
        ''' cancellation check.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly, such as the Service completion callback, builds
        ''' these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                ' Throws if the call failed or was cancelled: a failure comes out wrapped in a
                ' TargetInvocationException, and a cancellation as an InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Index 0 is the operation's return value, matching what the blocking method
                ' reads.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub PerformSPActionCompletedEventHandler(ByVal sender As Object, ByVal e As PerformSPActionCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PerformSPActionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' Same check-then-read order as PerformActionCompletedEventArgs.Result.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub RespondCompletedEventHandler(ByVal sender As Object, ByVal e As RespondCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RespondCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Casts the first element to Boolean, matching the blocking Respond return type.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub TestDatabaseConnectionCompletedEventHandler(ByVal sender As Object, ByVal e As TestDatabaseConnectionCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TestDatabaseConnectionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads the String returned by TestDatabaseConnection after the failure check.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub ViewCurrentUserCompletedEventHandler(ByVal sender As Object, ByVal e As ViewCurrentUserCompletedEventArgs)

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ViewCurrentUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads the String returned by ViewCurrentUser after the failure check.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
