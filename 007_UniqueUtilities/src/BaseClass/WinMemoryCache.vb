' Keeps cached objects in one in-memory dictionary keyed by string and exposes them through both
' the IMemoryCache and ISessionCache members. The session-style overloads ignore their
' certificate-user and user-name arguments and fall through to the plain key members, so every
' caller shares the same entries.
Imports Unique.Utilities.BaseClass

Namespace BaseClass
Friend Class WinMemoryCache
    Implements ISessionCache


    Private m_dictMemory As New Dictionary(Of String, Object)


    ''' <summary>
    ''' Uses Dictionary.Add, so a key that already exists throws; assign through Item to overwrite
    ''' instead.
    ''' </summary>
    Public Sub AddToCache(key As String, value As Object) Implements IMemoryCache.AddToCache
        m_dictMemory.Add(key, value)
    End Sub

    Public Sub AddToCache(key As String, value As Object, isCertificateUser As System.Nullable(Of Boolean)) Implements ISessionCache.AddToCache
        Me.AddToCache(key, value)
    End Sub

    Public Function Contains(key As String) As Boolean Implements IMemoryCache.Contains
        Return m_dictMemory.ContainsKey(key)
    End Function

    Public Function GetValue(key As String) As Object Implements IMemoryCache.GetValue
        Return Item(key)
    End Function

    ''' <summary>
    ''' A missing key yields Nothing from Item, which becomes the default value of DataType, for
    ''' example 0 for Integer.
    ''' </summary>
    Public Function GetValue(Of DataType)(key As String) As DataType Implements IMemoryCache.GetValue
        Return Item(key)
    End Function


    Default Public Property Item(key As String) As Object Implements IMemoryCache.Item
        Get
            ' TryGetValue leaves retVal as Nothing when the key is absent, so reading an unknown
            ' key returns Nothing instead of throwing.
            Dim retVal As Object = Nothing
            m_dictMemory.TryGetValue(key, retVal)
            Return retVal
        End Get
        Set(value As Object)
            m_dictMemory(key) = value
        End Set
    End Property

    Default Public Property Item(key As String, isCertificateUser As Boolean?) As Object Implements ISessionCache.Item
        Get
            Return Item(key)
        End Get
        Set(value As Object)
            Item(key) = value
        End Set
    End Property

    Public Property ItemByUser(key As String, userNameOverride As String) As Object Implements ISessionCache.ItemByUser
        Get
            Return Item(key)
        End Get
        Set(value As Object)
            Item(key) = value
        End Set
    End Property

    Public Sub RemoveFromCache(key As String) Implements IMemoryCache.RemoveFromCache
        m_dictMemory.Remove(key)
    End Sub

    Public Function TryGetValue(key As String, ByRef value As Object) As Boolean Implements IMemoryCache.TryGetValue
        Return m_dictMemory.TryGetValue(key, value)
    End Function

    Public Sub RemoveSession(sessionKey As String) Implements ISessionCache.RemoveSession

    End Sub
End Class

End Namespace
