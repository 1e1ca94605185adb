Namespace BaseClass

    ''' <summary>
    ''' Pairs the application-wide HttpRuntime cache with a per-user store. That store keeps each
    ''' user's dictionary in the same HttpRuntime cache, keyed by the resolved user name.
    ''' </summary>
    Public Class WebIdentityMemoryGroup : Implements IMemoryGroup

        Public Sub New()
            Cache = New WebGlobalMemoryCache()
            Session = New WebIdentitySessionMemoryCache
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
End Namespace
