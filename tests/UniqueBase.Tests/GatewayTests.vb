' Checks the gateway from the client side. ReadOnlyNote.Fetch loads a record through FetchObject
' although CanInsert is False. Gateway's private PagedListFromSoap is then called by reflection
' against a local HttpListener to check the SOAP action and the page fields of the request. That
' test points the session's service address and proxy bypass at the listener and removes both in
' Finally, because CoreManager.Value and its session memory are shared.
Imports System.Net
Imports System.Reflection
Imports Unique.Base
Imports Unique.Base.Core
Imports Unique.CoreBase.Root
Imports Unique.Utilities.Search

''' <summary>
''' A record the current user may read but not insert.
''' </summary>
Public Class ReadOnlyNote
    Inherits BusinessBase(Of ReadOnlyNote)

    Private ReadOnly _text As PropertyDetail(Of String) = RegisterProperty(Function(n) n.Text)

    Public ReadOnly Property Text As String
        Get
            Return GetProperty(_text)
        End Get
    End Property

    Public Overrides Function CanInsert() As Boolean
        Return False
    End Function

    Protected Overrides Sub FetchObject(search As ISearchCriteria)
        ' Fills the text the test expects; the search argument is not read.
        LoadProperty(_text, "Stored note")
    End Sub
End Class

''' <summary>The client side of the gateway: in-process fetches and calls to the SOAP entry.</summary>
Public Class GatewayTests

    <Fact>
    Public Sub ARecordIsFetchedWithoutInsertRight()
        Dim note = ReadOnlyNote.Fetch(Nothing)

        Assert.Equal("Stored note", note.Text)
        Assert.False(note.IsNew)
    End Sub

    ''' <summary>A stand-in SOAP entry records the request it gets and answers with an error.</summary>
    <Fact>
    Public Sub ASoapPagedListAsksForThePage()
        ' Binding port 0 lets the system choose a free port. The port is read and released so the
        ' HttpListener can use it in its fixed prefix.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim listener As New HttpListener()
        listener.Prefixes.Add(String.Format("http://127.0.0.1:{0}/", port))
        listener.Start()
        Dim soapAction As String = Nothing
        Dim body As String = Nothing
        ' Serves a single request on a worker task. It keeps the SOAPAction header and the body,
        ' then answers 500, so the client call fails only after its request is sent.
        Dim serve = Threading.Tasks.Task.Run(
            Sub()
                Dim ctx = listener.GetContext()
                soapAction = ctx.Request.Headers("SOAPAction")
                Using reader As New IO.StreamReader(ctx.Request.InputStream)
                    body = reader.ReadToEnd()
                End Using
                ctx.Response.StatusCode = 500
                ctx.Response.Close()
            End Sub)

        CoreManager.Value = New DesktopCoreManager()
        CoreManager.Value.Memory.Session(Gateway.Gateway.Unique_CAIRS_WS_Service) = String.Format("http://127.0.0.1:{0}/Gateway.asmx", port)
        CoreManager.Value.Memory.Session(Gateway.Gateway.BypassSystemProxySettings) = True
        Try
            Dim pagedList = GetType(Gateway.Gateway).GetMethod("PagedListFromSoap", BindingFlags.NonPublic Or BindingFlags.Static) _
                .MakeGenericMethod(GetType(WelbeNex.BO.Customization.FieldNameList))
            Try
                ' Arguments are the criteria, page number 3 and page size 25, which must appear as
                ' elements in the request body.
                pagedList.Invoke(Nothing, New Object() {New SearchGroup(), 3, 25})
            Catch ex As TargetInvocationException
                ' The stand-in answers with an error; only the request matters here.
            End Try
            ' Waits up to five seconds for the server task, so soapAction and body are set before
            ' the asserts; the wait's result is not checked.
            serve.Wait(5000)
        Finally
            CoreManager.Value.Memory.Session.RemoveFromCache(Gateway.Gateway.Unique_CAIRS_WS_Service)
            CoreManager.Value.Memory.Session.RemoveFromCache(Gateway.Gateway.BypassSystemProxySettings)
            listener.Stop()
        End Try

        Assert.Contains("/PagedList", soapAction)
        Assert.Contains("<pageNumber>3</pageNumber>", body)
        Assert.Contains("<pageSize>25</pageSize>", body)
    End Sub

End Class
