' Keeps one IUserSession per session in CoreManager memory under "CoreUserSession".
' LoadOrFetchFromCache returns the cached object, or, if there is none, builds a PrivWrapper,
' caches it and returns it.
Namespace Security
Public Class UserSession
    Private Shared Sub AddToCache(mySession As IUserSession)
        CoreBase.Root.CoreManager.Value.Memory.Session("CoreUserSession", mySession.UseClientCertificate) = mySession
	End Sub

    Private Shared Function FetchFromCache() As IUserSession
        Return CType(CoreBase.Root.CoreManager.Value.Memory.Session("CoreUserSession"), IUserSession)
    End Function

    Public Shared Function LoadOrFetchFromCache() As IUserSession
        Dim SessionPrivs As IUserSession

        SessionPrivs = FetchFromCache()

        ' On a miss, the new wrapper is stored so that later calls in the same session get this
        ' same object.
        If SessionPrivs Is Nothing Then
            SessionPrivs = New PrivWrapper
            AddToCache(SessionPrivs)
        End If

        Return SessionPrivs
    End Function
End Class

End Namespace
