' Routes business-object operations (fetch, list, paged list, record total, insert, update,
' delete) either to in-process calls on the business types or to a SOAP web service. Each public
' operation asks GetGatewayPath for a route, runs the Direct or SOAP variant, and throws
' InvalidOperationException for any other Path value. The SOAP variants binary-serialize their
' argument and send it, with the target type's assembly name and full name, through a client built
' by GetSoapClient; they then deserialize the reply to the expected type. Settings and
' GetSoapClient share the CoreManager session memory keys for the service URL and the proxy bypass
' flag. The async entry points hand the work to per-call helper objects that report through a
' GatewayAsyncCompleted callback.
Imports System.Web.Services.Protocols
Imports System.Configuration
Imports System.Net
Imports Unique.Utilities.Search
Imports Unique.Utilities
Imports Unique.CoreBase.Root
Imports System.ServiceModel
Imports System.Security.Principal
Imports Unique.Base.GatewaySoapEntry
Imports Unique.Base.GatewayWcfEntry

Namespace Gateway
Public Class Settings
    ''' <summary>
    ''' Determines whether the gateway will use code in-process 
    ''' or use the currently configured webservice in the appsettings
    ''' of the webconfig
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Property UseWebService() As Boolean
        Get
            ' Reads the CoreManager session memory under the same key as the Gateway.UseWebService
            ' constant. CoreManager must already be initialized, which TryGetUseWebService checks
            ' for callers that cannot be sure of that.
            Return CBool(CoreManager.Value.Memory.Session("UseWebService"))
        End Get
        Set(ByVal value As Boolean)
            CoreManager.Value.Memory.Session("UseWebService") = value
        End Set
    End Property
    ''' <summary>
    ''' Returns defaultValue when CoreManager is not initialized or the session has no UseWebService
    ''' entry; otherwise it returns the stored flag.
    ''' </summary>
    Public Shared Function TryGetUseWebService(defaultValue As Boolean) As Boolean
        If Not CoreManager.IsInitialized _
            OrElse Not CoreManager.Value.Memory.Session.Contains("UseWebService") Then
            Return defaultValue
        End If
        Return UseWebService
    End Function

    ''' <summary>
    ''' This property determines the current webservice for UseWebservice = True
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Property WebServiceURL() As String
        Get
            ' Stored under the key that GetSoapClient checks first; whenever this key is present,
            ' its value is used instead of the WsePath app setting.
            Return StringManip.ObjectToString(CoreManager.Value.Memory.Session("Unique_CAIRS_WS_Service"))

        End Get
        Set(ByVal value As String)
            CoreManager.Value.Memory.Session("Unique_CAIRS_WS_Service") = value
        End Set
    End Property
    Public Shared Property BypassSystemProxySettings() As Boolean
        Get
            ' GetSoapClient reads the same key, and True makes it use an empty WebProxy instead of
            ' the system proxy.
            Return CBool(CoreManager.Value.Memory.Session("BypassSystemProxySettings"))

        End Get
        Set(ByVal value As Boolean)
            CoreManager.Value.Memory.Session("BypassSystemProxySettings") = value
        End Set
    End Property


End Class
''' <summary>
''' Payload of the gateway async callbacks: ReturnValue holds the business object and Error holds
''' the exception, if there is one.
''' </summary>
Public Class AsyncGatewayEventArgs
    Inherits EventArgs
#Region " Properties "
    Public Property ReturnValue() As IBusinessBase
    Public Property [Error]() As Exception
#End Region

End Class


Public NotInheritable Class Gateway
    ''' <summary>
    ''' Key names shared with configuration. GatewayPath and WsePath are read from appSettings,
    ''' while Unique_CAIRS_WS_Service and BypassSystemProxySettings are read from the CoreManager
    ''' session memory, matching the keys that Settings writes.
    ''' </summary>
    Public Const UseWebService As String = "UseWebService"
    Public Const Unique_CAIRS_WS_Service As String = "Unique_CAIRS_WS_Service"
    Public Const GatewayPath As String = "GatewayPath"
    Public Const WsePath As String = "WsePath"
    Public Const BypassSystemProxySettings As String = "BypassSystemProxySettings"

    ''' <summary>
    ''' One container shared by every SOAP client from GetSoapClient, so cookies the server sets,
    ''' such as a session cookie, are sent with later calls from this process.
    ''' </summary>
    Private Shared _wsCookieContainer As CookieContainer
    ''' <summary>
    ''' Private constructor, so the class is used only through its shared members.
    ''' </summary>
    Private Sub New()

    End Sub
    ''' <summary>
    ''' A direct query takes Path.Direct. Otherwise the GatewayPath app setting names a Path member
    ''' and is parsed case-sensitively: "SOAP" gives Path.SOAP, while an unknown name makes
    ''' Enum.Parse throw ArgumentException.
    ''' </summary>
    Friend Shared Function GetGatewayPath(ByVal search As ISearchCriteria) As Path
        'determine if the search is a direct search, otherwise check the configuration
        If DAOCore.DAODataCommand.QueryInfoHelper.IsDirectQuery(search) Then
            Return Path.Direct
        Else
            ' If the setting is empty or missing, the result stays at the enum's zero value.
            Dim configuredPath As Path = Nothing
            Dim configSetting As String = ConfigurationManager.AppSettings(GatewayPath)
            If Not String.IsNullOrEmpty(configSetting) Then
                configuredPath = CType([Enum].Parse(GetType(Path), configSetting), Path)
            End If
            Return configuredPath
        End If
    End Function
    Public Shared Property WSCookieContainer As CookieContainer
        Get
            ' Created on first read. Assigning Nothing makes the next read start a fresh, empty
            ' container, which drops the cookies gathered so far.
            If _wsCookieContainer Is Nothing Then
                _wsCookieContainer = New CookieContainer
            End If
            Return _wsCookieContainer
        End Get
        Set(ByVal value As CookieContainer)
            _wsCookieContainer = value
        End Set
    End Property
    ''' <summary>
    ''' Builds a new SOAP client on each call, so its URL and proxy follow the session settings as
    ''' they are at that moment.
    ''' </summary>
    Friend Shared Function GetSoapClient() As GatewayEntrySoap
        Dim gws As New GatewayEntrySoap
        Dim setting As Object = Nothing
        ' A URL in session memory takes precedence over WsePath. If the key is absent and WsePath
        ' is also missing, Url is Nothing and the Replace below throws NullReferenceException.
        If CoreManager.Value.Memory.Session.TryGetValue(Unique_CAIRS_WS_Service, setting) Then
            gws.Url = Convert.ToString(setting)
        Else
            gws.Url = ConfigurationManager.AppSettings(WsePath)
        End If
        ' Any "Service.asmx" in the configured URL is replaced with "Gateway.asmx"; a URL without
        ' that text is left unchanged.
        gws.Url = gws.Url.Replace("Service.asmx", "Gateway.asmx")

        ' Sends the current Windows credentials to the service.
        gws.UseDefaultCredentials = True
        gws.CookieContainer = WSCookieContainer
        Dim sysProxy As IWebProxy = WebRequest.GetSystemWebProxy()
        Dim bypassSetting As Object = Nothing
        ' Bypass applies only when the key exists and converts to True; a value that CBool cannot
        ' convert throws InvalidCastException.
        Dim bypassProxy As Boolean = CoreManager.Value.Memory.Session.TryGetValue(BypassSystemProxySettings, bypassSetting) _
            AndAlso CBool(bypassSetting)
        ' There are three outcomes. When a system proxy exists and bypass is off, the client uses
        ' it with default credentials. When bypass is on, it gets an empty WebProxy with no
        ' address, so requests go straight to the host. Otherwise the client keeps its default
        ' proxy.
        If sysProxy IsNot Nothing AndAlso Not bypassProxy Then
            sysProxy.Credentials = CredentialCache.DefaultCredentials
            gws.Proxy = sysProxy
        ElseIf bypassProxy Then
            gws.Proxy = New WebProxy()
        End If

        Return gws

    End Function
    ''' <summary>
    ''' The parameterless constructor takes its endpoint from the client configuration file.
    ''' </summary>
    Friend Shared Function GetWcfClient() As GatewayEntryClient
        Dim clnt As New GatewayEntryClient
        Return clnt
    End Function
#Region " List "
#Region " Async "
    Public Shared Sub PagedListAsync(Of LO As {IListable, IBusinessBase})(ByVal search As ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Integer, ByVal asyncCompleted As GatewayAsyncCompleted)
        ' A new helper for each call holds that call's callback, and the result arrives through
        ' asyncCompleted.
        Dim plist As New PagedListAysnc(Of LO)(asyncCompleted)
        'call pagedlist
        plist.PagedList(search, pageNumber, pageSize)
    End Sub

#End Region
#Region " PagedList "
    Public Shared Function PagedList(Of LO As {IListable})(ByVal search As ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Integer) As LO
        ' The route is chosen for each call from this search; every public operation below follows
        ' the same pattern.
        Dim currentPath As Path = GetGatewayPath(search)
        Select Case currentPath
            Case Path.Direct
                Return PagedListFromDatabase(Of LO)(search, pageNumber, pageSize)
            Case Path.SOAP
                Return PagedListFromSoap(Of LO)(search, pageNumber, pageSize)
            Case Else
                Throw New InvalidOperationException(String.Format("Configured GatewayPath {0} not recoginized", Convert.ToString(currentPath)))
        End Select
    End Function
    Private Shared Function PagedListFromDatabase(Of LO As {IListable})(ByVal search As ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Integer) As LO
        ' CreateInstance with nonPublic True also finds a private or Friend parameterless
        ' constructor; the new, empty list then fills itself.
        Dim list As LO = CType(Activator.CreateInstance(GetType(LO), True), LO)
        list.Gateway_PagedList(search, pageNumber, pageSize)
        Return list
    End Function
    Private Shared Function PagedListFromWcf(Of LO As {IListable})(ByVal search As ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Integer) As LO
    End Function
    Private Shared Function PagedListFromSoap(Of LO As {IListable})(ByVal search As ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Integer) As LO
        'serialize the search object
        Dim ser As New Serialize
        Dim searchBytes() As Byte = ser.SerializeBinary(search)
        Dim gwe As GatewayEntrySoap = GetSoapClient()
        ' The server finds the type again from its assembly's simple name and FullName, so the
        ' list type must be loadable under those names on the server.
        Dim response() As Byte = gwe.PagedList(GetType(LO).Assembly.GetName.Name, GetType(LO).FullName, searchBytes, pageNumber, pageSize)
        ' DirectCast throws InvalidCastException if the reply deserializes to a different type.
        Return DirectCast(ser.DeserializeBinary(response), LO)
    End Function
#End Region
#End Region
#Region " List "
#Region " Async "
    Public Shared Sub ListAsync(Of LO As {IListable, IBusinessBase})(ByVal search As ISearchCriteria, ByVal asyncCompleted As GatewayAsyncCompleted)
        ' Same pattern as PagedListAsync, without the paging arguments.
        Dim l As New ListAysnc(Of LO)(asyncCompleted)
        l.List(search)

    End Sub
#End Region
    Public Shared Function List(Of LO As {IListable})(ByVal search As ISearchCriteria) As LO
        Dim currentPath As Path = GetGatewayPath(search)
        Select Case currentPath
            Case Path.Direct
                Return ListFromDatabase(Of LO)(search)
            Case Path.SOAP
                Return ListFromSoap(Of LO)(search)
            Case Else
                Throw New InvalidOperationException(String.Format("Configured GatewayPath {0} not recognized", Convert.ToString(currentPath)))
        End Select

    End Function
    ''' <summary>
    ''' Public, like FetchTotalFromDatabase, so callers can skip routing and always load in-process.
    ''' </summary>
    Public Shared Function ListFromDatabase(Of LO As {IListable})(ByVal search As ISearchCriteria) As LO
        Dim list As LO = CType(Activator.CreateInstance(GetType(LO), True), LO)
        list.Gateway_List(search)
        Return list
    End Function
    ''' <summary>
    ''' Uses the same wire protocol as ListFromSoap, but sends it through the WCF client.
    ''' </summary>
    Private Shared Function ListFromWcf(Of LO As {IListable})(ByVal search As ISearchCriteria) As LO
        'serialize the search object
        Dim ser As New Serialize
        Dim searchbytes() As Byte = ser.SerializeBinary(search)
        Dim clnt As GatewayEntryClient = GetWcfClient()
        Dim response() As Byte = clnt.List(GetType(LO).Assembly.GetName.Name, GetType(LO).FullName, searchbytes)
        Return DirectCast(ser.DeserializeBinary(response), LO)
    End Function
    Private Shared Function ListFromSoap(Of LO As {IListable})(ByVal search As ISearchCriteria) As LO
        'serialize the search object
        Dim ser As New Serialize
        Dim searchBytes() As Byte = ser.SerializeBinary(search)
        Dim gwe As GatewayEntrySoap = GetSoapClient()
        Dim response() As Byte = gwe.List(GetType(LO).Assembly.GetName.Name, GetType(LO).FullName, searchBytes)
        Return DirectCast(ser.DeserializeBinary(response), LO)
    End Function

#End Region
#Region " FetchTotal "
    Public Shared Function FetchTotal(Of LO As {IListable})(ByVal search As ISearchCriteria) As Long
        Dim currentPath As Path = GetGatewayPath(search)
        Select Case currentPath
            Case Path.Direct
                Return FetchTotalFromDatabase(Of LO)(search)
            Case Path.SOAP
                Return FetchTotalFromSoap(Of LO)(search)
            Case Else
                Throw New InvalidOperationException(String.Format("Configured GatewayPath {0} not recognized", Convert.ToString(currentPath)))
        End Select

    End Function
    Public Shared Function FetchTotalFromDatabase(Of LO As {IListable})(ByVal search As ISearchCriteria) As Long
        ' The instance only serves as a way to reach Gateway_TotalRecords and is never filled.
        Dim list As LO = CType(Activator.CreateInstance(GetType(LO), True), LO)
        Return list.Gateway_TotalRecords(search)

    End Function
    Private Shared Function FetchTotalFromWcf(Of LO As {IListable})(ByVal search As ISearchCriteria) As LO
        Throw New NotImplementedException("FetchTotalFromWcf method not implemented.")
    End Function
    Private Shared Function FetchTotalFromSoap(Of LO As {IListable})(ByVal search As ISearchCriteria) As Long
        Dim ser As New Serialize
        Dim searchBytes() As Byte = ser.SerializeBinary(search)
        Dim gwe As GatewayEntrySoap = GetSoapClient()
        ' The count comes back as a Long, so no deserialization is needed.
        Return gwe.FetchTotal(GetType(LO).Assembly.GetName.Name, GetType(LO).FullName, searchBytes)
    End Function
#End Region

#Region " Fetch "
#Region " Async "
    Public Shared Sub FetchAsync(Of BO As {IFetchable, IBusinessBase})(ByVal search As ISearchCriteria, ByVal asyncCompleted As GatewayAsyncCompleted)
        ' Fetch counterpart of ListAsync: a per-call helper reports the single object through
        ' asyncCompleted.
        Dim f As New FetchAysnc(Of BO)(asyncCompleted)
        f.Fetch(search)
    End Sub
#End Region
    ''' <summary>
    ''' GatewayWorker finds this method by name and by its single ISearchCriteria parameter, so
    ''' renaming it or changing its parameters breaks the server side.
    ''' </summary>
    Public Shared Function Fetch(Of BO As {IBusinessBase, IFetchable})(ByVal search As ISearchCriteria) As BO
        Dim currentPath As Path = GetGatewayPath(search)
        Select Case currentPath
            Case Path.Direct
                Return FetchFromDatabase(Of BO)(search)
            Case Path.SOAP
                Return FetchFromSoap(Of BO)(search)
            Case Else
                Throw New InvalidOperationException(String.Format("Configured GatewayPath {0} not recognized", Convert.ToString(currentPath)))
        End Select


    End Function
    Friend Shared Function FetchFromDatabase(Of BO As {IBusinessBase, IFetchable})(ByVal search As ISearchCriteria) As BO
        ' Created the same way as the list variants, with nonPublic constructors allowed; the
        ' object then loads itself from the criteria.
        Dim obj As BO = CType(Activator.CreateInstance(GetType(BO), True), BO)
        obj.Gateway_Fetch(search)
        Return obj
    End Function
    Private Shared Function FetchFromWcf(Of BO As {IBusinessBase})(ByVal search As ISearchCriteria) As BO
    End Function
    Private Shared Function FetchFromSoap(Of BO As {IBusinessBase})(ByVal search As ISearchCriteria) As BO
        'serialize the search object
        Dim ser As New Serialize
        Dim searchBytes() As Byte = ser.SerializeBinary(search)
        Dim gwe As GatewayEntrySoap = GetSoapClient()
        Dim response() As Byte = gwe.Fetch(GetType(BO).Assembly.GetName.Name, GetType(BO).FullName, searchBytes)
        Return DirectCast(ser.DeserializeBinary(response), BO)

    End Function
#End Region
#Region " Update "
    Public Shared Function Update(Of BO As {IBusinessBase, IGatewayTunnel(Of BO)})(ByVal busObj As BO) As BO
        ' Writes carry no search criteria, so Nothing is passed and the route is decided without
        ' any.
        Dim currentPath As Path = GetGatewayPath(Nothing)
        Select Case currentPath
            Case Path.Direct
                Return UpdateDatabase(busObj)
            Case Path.SOAP
                Return UpdateSoap(busObj)
            Case Else
                Throw New InvalidOperationException(String.Format("Configured GatewayPath {0} not recognized", Convert.ToString(currentPath)))
        End Select
    End Function
    Private Shared Function UpdateDatabase(Of BO As {IBusinessBase, IGatewayTunnel(Of BO)})(ByVal busObj As BO) As BO
        ' The result is whatever Gateway_Update returns. Callers should use the returned value,
        ' which on the SOAP path comes from the deserialized reply.
        Return busObj.Gateway_Update()
    End Function
    Private Shared Function UpdateWcf(Of BO As {IBusinessBase, IGatewayTunnel(Of BO)})(ByVal busObj As BO) As BO
    End Function
    Private Shared Function UpdateSoap(Of BO As {IBusinessBase, IGatewayTunnel(Of BO)})(ByVal busObj As BO) As BO
        'serialize the business object
        Dim ser As New Serialize
        Dim busObjBytes() As Byte = ser.SerializeBinary(busObj)
        Dim gwe As GatewayEntrySoap = GetSoapClient()
        ' Type identity is sent as names, as in the query calls, and the reply is the object as
        ' the server returns it.
        Dim response() As Byte = gwe.Update(GetType(BO).Assembly.GetName.Name, GetType(BO).FullName, busObjBytes)
        Return DirectCast(ser.DeserializeBinary(response), BO)
    End Function
#End Region

#Region " Insert "

    Public Shared Function Insert(Of BO As {IBusinessBase, IGatewayTunnel(Of BO)})(ByVal busObj As BO) As BO
        Dim currentPath As Path = GetGatewayPath(Nothing)
        Select Case currentPath
            Case Path.Direct
                Return InsertDatabase(busObj)
            Case Path.SOAP
                Return InsertSoap(busObj)
            Case Else
                Throw New InvalidOperationException(String.Format("Configured GatewayPath {0} not recognized", Convert.ToString(currentPath)))
        End Select
    End Function

    Private Shared Function InsertDatabase(Of BO As {IBusinessBase, IGatewayTunnel(Of BO)})(ByVal busObj As BO) As BO
        ' As with UpdateDatabase, the result is whatever Gateway_Insert returns.
        Return busObj.Gateway_Insert()
    End Function
    Private Shared Function InsertWcf(Of BO As {IBusinessBase, IGatewayTunnel(Of BO)})(ByVal busObj As BO) As BO
    End Function
    Private Shared Function InsertSoap(Of BO As {IBusinessBase, IGatewayTunnel(Of BO)})(ByVal busObj As BO) As BO
        'serialize the business object
        Dim ser As New Serialize
        Dim busObjBytes() As Byte = ser.SerializeBinary(busObj)
        Dim gwe As GatewayEntrySoap = GetSoapClient()
        Dim response() As Byte = gwe.Insert(GetType(BO).Assembly.GetName.Name, GetType(BO).FullName, busObjBytes)
        Return DirectCast(ser.DeserializeBinary(response), BO)
    End Function

#End Region
#Region " Delete "

    ''' <summary>
    ''' Uses the same routing as Update and Insert, and nothing is returned on either path.
    ''' </summary>
    Public Shared Sub Delete(Of BO As {IBusinessBase, IGatewayTunnel(Of BO)})(ByVal busObj As BO)
        Dim currentPath As Path = GetGatewayPath(Nothing)
        Select Case currentPath
            Case Path.Direct
                DeleteDatabase(busObj)
            Case Path.SOAP
                DeleteSoap(busObj)
            Case Else
                Throw New InvalidOperationException(String.Format("Configured GatewayPath {0} not recognized", Convert.ToString(currentPath)))
        End Select

    End Sub

    Private Shared Sub DeleteDatabase(Of BO As {IBusinessBase, IGatewayTunnel(Of BO)})(ByVal busObj As BO)
        busObj.Gateway_Delete()
    End Sub
    Private Shared Sub DeleteWcf(Of BO As {IBusinessBase, IGatewayTunnel(Of BO)})(ByVal busObj As BO)
    End Sub
    Private Shared Sub DeleteSoap(Of BO As {IBusinessBase, IGatewayTunnel(Of BO)})(ByVal busObj As BO)
        'serialize the business object
        Dim ser As New Serialize
        Dim busObjBytes() As Byte = ser.SerializeBinary(busObj)
        Dim gwe As GatewayEntrySoap = GetSoapClient()
        ' The bytes the service returns are discarded.
        gwe.Delete(GetType(BO).Assembly.GetName.Name, GetType(BO).FullName, busObjBytes)
    End Sub
#End Region
End Class
End Namespace
