' Checks that the session cache of a WebIdentityMemoryGroup keeps a value written for a user with
' no stored values.
Imports Unique.Utilities.BaseClass

Public Class SessionCacheTests
    <Fact>
    Public Sub ValueSetWithoutCertificateFlagIsKeptForAUserWithNoStoredValues()
        Dim session As ISessionCache = New WebIdentityMemoryGroup().Session
        ' Clears the resolved Windows user's stored values so the test starts from none.
        session.RemoveSession(Unique.Utilities.Security.UserResolutionActions.ResolveWindowsUserName())
        session("Colour") = "Blue"
        Assert.Equal("Blue", session("Colour"))
    End Sub
End Class
