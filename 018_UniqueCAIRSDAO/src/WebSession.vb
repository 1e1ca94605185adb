Namespace Global.Unique.Session

    ''' <summary>
    ''' The server-side session of a signed-in user.
    ''' </summary>
    Public NotInheritable Class WebSession

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Drops the user's session store (kept under the user name, see ISessionCache.RemoveSession),
        ''' so nothing cached for the user outlives the log-out. A user without a name has no store.
        ''' </summary>
        Public Shared Sub LogoutUser(ByVal user As Global.Unique.Framework.Security.Model.UserPrivileges)
            If user Is Nothing OrElse String.IsNullOrEmpty(user.UserName) Then Return
            Global.Unique.CoreBase.Root.CoreManager.Value.Memory.Session.RemoveSession(user.UserName)
        End Sub

    End Class

End Namespace
