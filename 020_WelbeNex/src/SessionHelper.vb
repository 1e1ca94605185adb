' The shared entry point for the current IUserSession, taken from UserSession's cache. The private
' constructor stops anyone creating an instance.
Imports WelbeNex.Security

Public NotInheritable Class SessionHelper
    Public Shared Function GetIUserSession() As IUserSession
        Return UserSession.LoadOrFetchFromCache
    End Function


    Private Sub New()
        ' This class cannot be instantiated
	End Sub
End Class
