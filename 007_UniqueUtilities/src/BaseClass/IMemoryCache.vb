' Declares a string-keyed cache with add, remove, existence checks, untyped and typed lookups and
' a default indexer. It also pairs a session cache with a general cache in one group, and defines
' a session cache that extends the base contract with per-session removal and overloads taking a
' nullable certificate-user flag.
Namespace BaseClass
Public Interface IMemoryCache
    Sub AddToCache(key As String, value As Object)
    Sub RemoveFromCache(key As String)

    Function Contains(key As String) As Boolean
    Function TryGetValue(key As String, ByRef value As Object) As Boolean
    Function GetValue(key As String) As Object
    Function GetValue(Of DataType)(key As String) As DataType
    Default Property Item(key As String) As Object
End Interface

Public Interface IMemoryGroup
    Property Session As ISessionCache
    Property Cache As IMemoryCache
End Interface

'memory cache for sessions
Public Interface ISessionCache
    Inherits IMemoryCache
    'for removing items from sessions
    Sub RemoveSession(sessionKey As String)

    '"Private" value is not used for certificate users
    Overloads Sub AddToCache(key As String, value As Object, isCertificateUser As Boolean?)

    ''' <summary>
    ''' Indexed by both a key and a user name override, unlike the key-only Item.
    ''' </summary>
    Property ItemByUser(key As String, userNameOverride As String) As Object
    Default Overloads Property Item(key As String, isCertificateUser As Boolean?) As Object
End Interface
End Namespace
