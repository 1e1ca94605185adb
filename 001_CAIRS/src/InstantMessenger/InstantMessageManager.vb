Option Strict On
Option Explicit On

''' <summary>
''' Opens the client's one messenger window (FrmInstantMessengerMain) from the main window's
''' Messenger menu and tool, or brings it to the front when it is open already.
''' </summary>
Public NotInheritable Class InstantMessageManager

    Private Shared s_window As FrmInstantMessengerMain

    Private Sub New()
    End Sub

    Public Shared Sub ShowMessengerWindow()
        If s_window Is Nothing OrElse s_window.IsDisposed Then
            s_window = New FrmInstantMessengerMain()
            AddHandler s_window.FormClosed, Sub(sender As Object, e As FormClosedEventArgs) s_window = Nothing
            s_window.Show()
        Else
            If s_window.WindowState = FormWindowState.Minimized Then s_window.WindowState = FormWindowState.Normal
            s_window.Activate()
        End If
    End Sub

End Class
