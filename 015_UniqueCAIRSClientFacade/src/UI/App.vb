Namespace UI

    ''' <summary>
    ''' The web-service session the client holds after logging in.
    ''' </summary>
    Public Class WSSessionInfo
        Public Property SessionHash As String
    End Class

    ''' <summary>
    ''' The user the client runs as; anonymous until someone logs in.
    ''' </summary>
    Public Class AppUser
        Public Property UserName As String
        Public Property IsAnonymous As Boolean

        Public Shared Function Anonymous() As AppUser
            Return New AppUser With {.UserName = String.Empty, .IsAnonymous = True}
        End Function
    End Class

    ''' <summary>
    ''' The client's application state: its session, user and whether start-up has finished.
    ''' </summary>
    Public NotInheritable Class App
        Public Shared Property CurrentWSSessionInfo As WSSessionInfo
        Public Shared Property CurrentUser As AppUser = AppUser.Anonymous()
        Public Shared Property IsAppReady As Boolean
    End Class

    Public Delegate Sub EmptyInvoker()

    ''' <summary>
    ''' What the content-handler forms reach without qualification: the main form, its messages,
    ''' logging out and creating a form from its type.
    ''' </summary>
    Public Module UIContext

        Public Property MainForm As ShellForm

        Public ReadOnly Property Messages As New List(Of String)

        Public Sub ClearMessages()
            Messages.Clear()
        End Sub

        ''' <summary>
        ''' Drops the session and the user and marks the application as not ready.
        ''' </summary>
        Public Sub LogOutUSer()
            App.CurrentWSSessionInfo = Nothing
            App.CurrentUser = AppUser.Anonymous()
            App.IsAppReady = False
        End Sub

        Public Function CreateInstance(p_type As Type) As Object
            Return Activator.CreateInstance(p_type)
        End Function

    End Module

End Namespace
