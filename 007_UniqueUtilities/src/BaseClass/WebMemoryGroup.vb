' Supplies the web memory group and the two caches it hands out. WebMemoryGroup pairs a
' WebGlobalMemoryCache with a WebSessionMemoryCache. The global cache keeps entries in the
' application-wide HttpRuntime cache, shared by all users. The session cache keeps entries in the
' ASP.NET session of the current request. Neither cache holds state of its own: every call goes to
' HttpContext.Current or HttpRuntime at that moment. Either property can be replaced after
' construction to swap in another implementation.
Imports System.Web
Imports System.Web.Caching

Namespace BaseClass
    Public Class WebMemoryGroup : Implements IMemoryGroup
        Public Sub New()
            Cache = New WebGlobalMemoryCache()
            Session = New WebSessionMemoryCache()
        End Sub

        ''' <summary>
        ''' Returns a cache that is stored at the global level, meaning not specific to a user
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Cache() As IMemoryCache Implements IMemoryGroup.Cache
            Get
                Return Me._Cache
            End Get
            Set(ByVal value As IMemoryCache)
                Me._Cache = value
            End Set
        End Property
        Private _Cache As IMemoryCache

        ''' <summary>
        ''' Returns a cache that is keyed to the current session context or web request
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Session() As ISessionCache Implements IMemoryGroup.Session
            Get
                Return Me._Session
            End Get
            Set(ByVal value As ISessionCache)
                Me._Session = value
            End Set
        End Property
        Private _Session As ISessionCache

    End Class

    ''' <summary>
    ''' The certificate flag and user name override of ISessionCache are accepted but not consulted.
    ''' Every overload goes to the one session of HttpContext.Current.
    ''' </summary>
    Friend Class WebSessionMemoryCache : Implements ISessionCache
        Public Sub AddToCache(ByVal key As String, ByVal value As Object) Implements IMemoryCache.AddToCache
            ' HttpSessionState.Add overwrites any existing value stored under the same key.
            HttpContext.Current.Session.Add(key, value)
        End Sub

        Public Sub AddToCache(ByVal key As String, ByVal value As Object, ByVal isCertificateUser As Boolean?) Implements ISessionCache.AddToCache
            Me.AddToCache(key, value)
        End Sub

        Public Function Contains(ByVal key As String) As Boolean Implements IMemoryCache.Contains
            ' Only this member checks for a missing session. The other members dereference
            ' HttpContext.Current.Session directly and expect a request that has session state.
            If HttpContext.Current.Session Is Nothing Then
                Return False
            Else
                Return Me(key) IsNot Nothing
            End If
        End Function

        Public Function GetValue(ByVal key As String) As Object Implements IMemoryCache.GetValue
            Return Me(key)
        End Function

        Public Function GetValue(Of DataType)(ByVal key As String) As DataType Implements IMemoryCache.GetValue
            ' CType, unlike the DirectCast in the other caches, allows a value conversion, so an
            ' Integer stored in the session can be read back as Long.
            Return CType(Me(key), DataType)
        End Function


        Default Public Property Item(ByVal key As String) As Object Implements IMemoryCache.Item
            Get
                Return HttpContext.Current.Session(key)
            End Get
            Set(ByVal value As Object)
                HttpContext.Current.Session(key) = value
            End Set
        End Property

        Default Public Property Item(ByVal key As String, ByVal isCertificateUser As Boolean?) As Object Implements ISessionCache.Item
            Get
                Return Me(key)
            End Get
            Set(ByVal value As Object)
                Me(key) = value
            End Set
        End Property

        Public Property ItemByUser(ByVal key As String, ByVal userNameOverride As String) As Object Implements ISessionCache.ItemByUser
            Get
                Return Me(key)
            End Get
            Set(ByVal value As Object)
                Me(key) = value
            End Set
        End Property


        Public Sub RemoveFromCache(ByVal key As String) Implements IMemoryCache.RemoveFromCache
            HttpContext.Current.Session.Remove(key)
        End Sub

        Public Function TryGetValue(ByVal key As String, ByRef value As Object) As Boolean Implements IMemoryCache.TryGetValue
            ' Nothing is treated as absent, so a key stored with Nothing reports False.
            value = Me(key)
            Return value IsNot Nothing
        End Function

        ''' <summary>
        ''' Left empty, so removing by session key has no effect on this cache.
        ''' </summary>
        Public Sub RemoveSession(ByVal sessionKey As String) Implements ISessionCache.RemoveSession
        End Sub
    End Class

    ''' <summary>
    ''' Entries live in HttpRuntime.Cache. That cache is shared by the whole application and also
    ''' holds the per-user dictionaries of WebIdentitySessionMemoryCache, so keys from the two
    ''' caches must not collide.
    ''' </summary>
    Friend Class WebGlobalMemoryCache : Implements IMemoryCache
        Public Sub AddToCache(ByVal key As String, ByVal value As Object) Implements IMemoryCache.AddToCache
            ' Cache.Add stores the item with no expiry and normal priority, so the runtime can
            ' still evict it under memory pressure. If the key already exists, Add keeps the
            ' existing item, whereas the Item setter replaces it.
            Me.Cache.Add(key, value, Nothing, Cache.NoAbsoluteExpiration, Cache.NoSlidingExpiration, CacheItemPriority.Normal, Nothing)
        End Sub

        Public Function Contains(ByVal key As String) As Boolean Implements IMemoryCache.Contains
            ' Presence is judged by a non-Nothing lookup, so an entry the runtime has evicted also
            ' counts as absent.
            Return Me(key) IsNot Nothing
        End Function

        Public Function GetValue(ByVal key As String) As Object Implements IMemoryCache.GetValue
            Return Me(key)
        End Function

        Public Function GetValue(Of DataType)(ByVal key As String) As DataType Implements IMemoryCache.GetValue
            Return DirectCast(Me(key), DataType)
        End Function

        Default Public Property Item(ByVal key As String) As Object Implements IMemoryCache.Item
            Get
                Return Me.Cache(key)
            End Get
            Set(ByVal value As Object)
                ' The Cache indexer setter inserts a new item or replaces an existing one.
                Me.Cache(key) = value
            End Set
        End Property

        Public Sub RemoveFromCache(ByVal key As String) Implements IMemoryCache.RemoveFromCache
            Me.Cache.Remove(key)
        End Sub

        Public Function TryGetValue(ByVal key As String, ByRef value As Object) As Boolean Implements IMemoryCache.TryGetValue
            value = Me(key)
            Return value IsNot Nothing
        End Function

        ''' <summary>
        ''' HttpRuntime.Cache is read on every access, so all instances share one application-wide
        ''' store.
        ''' </summary>
        Private ReadOnly Property Cache() As Cache
            Get
                Return HttpRuntime.Cache
            End Get
        End Property
    End Class


End Namespace
