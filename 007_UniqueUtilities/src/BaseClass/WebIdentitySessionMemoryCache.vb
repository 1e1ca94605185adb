' Keeps a dictionary of values for each user inside the application-wide HttpRuntime cache, stored
' under the resolved user name. This is the same store WebGlobalMemoryCache uses for global
' entries. Most members first find the caller's dictionary through GetSession and then read or
' change it. GetSession tries the certificate user name, the Windows user name or both, and stores
' an empty dictionary when neither has one. ItemByUser skips name resolution and works on a named
' user's dictionary. RemoveSession drops a whole dictionary by its key.
Imports System.Web
Imports System.Web.Caching
Imports System.Xml.Serialization
Namespace BaseClass
Friend Class WebIdentitySessionMemoryCache : Implements ISessionCache
    Private ReadOnly Property Cache() As Cache
        Get
            Return HttpRuntime.Cache
        End Get
    End Property

    Private Function GetSession() As Dictionary(Of String, Object)
        Return GetSession(Nothing)
    End Function

    ''' <summary>
    ''' The flag decides which names are tried: Nothing tries the certificate name and then the
    ''' Windows name, True tries only the certificate name, and False tries only the Windows name.
    ''' With Nothing, GetValueOrDefault(True) is True, so the certificate lookup runs.
    ''' GetValueOrDefault(False) = False is also True, so the Windows lookup follows when the first
    ''' lookup finds nothing.
    ''' </summary>
    Private Function GetSession(ByVal isCertificateUser As Boolean?) As Dictionary(Of String, Object)
        Dim userName As String = String.Empty
        Dim session As Dictionary(Of String, Object) = Nothing
        If isCertificateUser.GetValueOrDefault(True) Then
            userName = Security.UserResolutionActions.ResolveCertificateUserName()
            session = TryGetSessionByUserName(userName)
            If session IsNot Nothing Then Return session
        End If
        If isCertificateUser.GetValueOrDefault(False) = False Then
            userName = Security.UserResolutionActions.ResolveWindowsUserName()
            session = TryGetSessionByUserName(userName)
            If session IsNot Nothing Then Return session
        End If
        ' A new dictionary is stored under the last resolved name, so values written to it are
        ' kept.
        session = New Dictionary(Of String, Object)
        Me.Cache(userName) = session
        Return session
    End Function
    Private Function TryGetSessionByUserName(ByVal userName As String) As Dictionary(Of String, Object)
        ' A name that did not resolve counts as having no session. If the shared cache holds an
        ' object of another type under the same key, the DirectCast throws.
        If String.IsNullOrEmpty(userName) Then Return Nothing

        Return DirectCast(Me.Cache(userName), Dictionary(Of String, Object))
    End Function

    Public Sub AddToCache(ByVal key As String, ByVal value As Object) Implements IMemoryCache.AddToCache
        ' Dictionary.Add throws if the key is already present; the Item setter overwrites instead.
        Me.GetSession().Add(key, value)
    End Sub
    Public Sub AddToCache(ByVal key As String, ByVal value As Object, ByVal isCertificateUser As Boolean?) Implements ISessionCache.AddToCache
        Me.GetSession(isCertificateUser).Add(key, value)
    End Sub
    Public Function Contains(ByVal key As String) As Boolean Implements IMemoryCache.Contains
        Return Me.GetSession().ContainsKey(key)
    End Function

    Public Function GetValue(ByVal key As String) As Object Implements IMemoryCache.GetValue
        Return Me(key)
    End Function

    Public Function GetValue(Of DataType)(ByVal key As String) As DataType Implements IMemoryCache.GetValue
        Return DirectCast(Me(key), DataType)
    End Function

    Default Public Property Item(ByVal key As String) As Object Implements IMemoryCache.Item
        Get
            Return Me(key, Nothing)
        End Get
        Set(ByVal value As Object)
            Me(key, Nothing) = value
        End Set
    End Property
    Default Public Property Item(ByVal key As String, ByVal isCertificateUser As Boolean?) As Object Implements ISessionCache.Item
        Get
            Dim slist As Dictionary(Of String, Object) = Me.GetSession(isCertificateUser)
            Dim sessionObject As Object = Nothing
            ' A missing key leaves sessionObject as Nothing, so reading an absent key returns
            ' Nothing rather than throwing.
            slist.TryGetValue(key, sessionObject)
            Return sessionObject
        End Get
        Set(ByVal value As Object)
            Me.GetSession(isCertificateUser)(key) = value
        End Set
    End Property
    Public Property ItemByUser(ByVal key As String, ByVal userNameOverride As String) As Object Implements ISessionCache.ItemByUser
        Get
            If String.IsNullOrEmpty(userNameOverride) Then
                Return Me(key)
            Else
                Dim sessionList As Dictionary(Of String, Object) = Me.GetOrCreateSessionByUser(userNameOverride)
                ' Unlike the default Item getter, this Dictionary indexer throws
                ' KeyNotFoundException when the key is absent from the named user's dictionary.
                Return sessionList(key)
            End If
        End Get
        Set(ByVal value As Object)
            If String.IsNullOrEmpty(userNameOverride) Then
                Me(key) = value
            Else
                Dim slist As Dictionary(Of String, Object) = Me.GetOrCreateSessionByUser(userNameOverride)
                slist(key) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The new dictionary is stored in the cache before it is returned, so writes through the
    ''' returned reference are seen by later lookups under the same name.
    ''' </summary>
    Private Function GetOrCreateSessionByUser(ByVal userName As String) As Dictionary(Of String, Object)
        Dim sessionList As Dictionary(Of String, Object) = TryGetSessionByUserName(userName)

        If sessionList Is Nothing Then
            sessionList = New Dictionary(Of String, Object)
            Me.Cache(userName) = sessionList
        End If

        Return sessionList
    End Function

    Public Sub RemoveFromCache(ByVal key As String) Implements IMemoryCache.RemoveFromCache
        Me.GetSession().Remove(key)
    End Sub

    Public Function TryGetValue(ByVal key As String, ByRef value As Object) As Boolean Implements IMemoryCache.TryGetValue
        Me.GetSession().TryGetValue(key, value)
        ' Success is judged by the value, so a key stored with Nothing reports False, just like a
        ' missing key.
        Return value IsNot Nothing
    End Function

    Public Sub RemoveSession(ByVal sessionKey As String) Implements ISessionCache.RemoveSession
        ' The key is the user name a dictionary was stored under. An absent key is left alone.
        If Me.Cache(sessionKey) Is Nothing = False Then
            Me.Cache.Remove(sessionKey)
        End If
    End Sub
End Class
End Namespace
