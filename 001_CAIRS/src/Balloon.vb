''' <summary>
''' Balloon tips of the tray icons (new work orders, troubles and toll tickets).
''' </summary>
Public NotInheritable Class Balloon

    Public Enum BalloonMessageTypes
        None = ToolTipIcon.None
        Info = ToolTipIcon.Info
        Warning = ToolTipIcon.Warning
        [Error] = ToolTipIcon.Error
    End Enum

    ''' <summary>
    ''' Raises BallonClicked when the balloon of the icon it was hooked to is clicked.
    ''' </summary>
    Public Class NotifyIconBalloon
        Public Event BallonClicked()

        Friend Sub OnBalloonTipClicked(sender As Object, e As EventArgs)
            RaiseEvent BallonClicked()
        End Sub
    End Class

    Private Sub New()
    End Sub

    Public Shared Function HookBalloonEvents(icon As NotifyIcon) As NotifyIconBalloon
        Dim events As New NotifyIconBalloon
        AddHandler icon.BalloonTipClicked, AddressOf events.OnBalloonTipClicked
        Return events
    End Function

    ''' <summary>
    ''' Shows the balloon until it is hidden or clicked; the icon is made visible for it.
    ''' </summary>
    Public Shared Sub DisplayBalloon(icon As NotifyIcon, title As String, message As String, messageType As BalloonMessageTypes)
        icon.Visible = True
        icon.BalloonTipTitle = title
        icon.BalloonTipText = message
        icon.BalloonTipIcon = CType(messageType, ToolTipIcon)
        icon.ShowBalloonTip(Integer.MaxValue)
    End Sub

    ''' <summary>
    ''' Hides a balloon that is showing by showing the icon again without it.
    ''' </summary>
    Public Shared Sub HideBalloon(icon As NotifyIcon)
        If Not icon.Visible Then Exit Sub
        icon.Visible = False
        icon.Visible = True
    End Sub

End Class
