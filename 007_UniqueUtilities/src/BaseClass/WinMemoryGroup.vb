Namespace BaseClass
''' <summary>
''' Process-wide single instance for desktop programs. Cache and Session start as two separate
''' WinMemoryCache objects, so a key in one is not seen by the other.
''' </summary>
Public Class WinMemoryGroup : Implements IMemoryGroup

    Private Shared m_Instance As WinMemoryGroup

    Public Shared Function Instance() As WinMemoryGroup
        If m_Instance Is Nothing Then
            m_Instance = New WinMemoryGroup
        End If
        Return m_Instance
    End Function

    ''' <summary>
    ''' Private, so Instance is the only way to obtain one.
    ''' </summary>
    Private Sub New()
        Cache = New WinMemoryCache
        Session = New WinMemoryCache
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
