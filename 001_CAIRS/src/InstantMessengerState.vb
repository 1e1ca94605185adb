''' <summary>
''' Shared sign-in and invisibility flags, starting signed in; SignOut, SignIn and ToggleSignIn
''' change only IsSignedIn.
''' </summary>
Public Class InstantMessengerState
    Public Shared Property IsSignedIn As Boolean = True
    Public Shared Property IsInvisible As Boolean
    Public Shared Sub SignOut()
        IsSignedIn = False
    End Sub
    Public Shared Sub SignIn()
        IsSignedIn = True
    End Sub
    Public Shared Sub ToggleSignIn()
        IsSignedIn = Not IsSignedIn
    End Sub
End Class
