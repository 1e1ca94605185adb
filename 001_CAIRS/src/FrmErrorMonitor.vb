' Shows administrator notifications in a text log. The constructor subscribes AdminEventHandler to
' the shared AdminNotificationEvent and hooks Disposed so that handler is removed when the form
' goes away. Without that step, the shared event would keep a reference to the disposed form. Each
' notification with NotificationEventArgs appends a timestamped line and a blank line to txtLog.
' SetDefaultActions and SetViews are empty overrides.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Public Class FrmErrorMonitor
    Inherits CAIRSMenuForm

#Region "Ctor"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.new(e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler DistributedEventClientSide.Receiver.Events.AdminNotificationEvent, AddressOf AdminEventHandler
        AddHandler Me.Disposed, AddressOf FormDisposedHandler

    End Sub

    Private Sub FormDisposedHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        RemoveHandler DistributedEventClientSide.Receiver.Events.AdminNotificationEvent, AddressOf AdminEventHandler
    End Sub

#End Region

    ''' <summary>
    ''' TryCast yields Nothing for any other EventArgs type, so such events add nothing to the log.
    ''' </summary>
    Private Sub AdminEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim myArg As Unique.Utilities.NotificationEventArgs = TryCast(e, Unique.Utilities.NotificationEventArgs)

        If (CType(myArg, Object) Is Nothing = False) Then
            With txtLog
                .Text &= Date.Now & vbTab & myArg.Message & vbCrLf & vbCrLf
            End With
        End If

    End Sub

	Public Overrides Sub SetDefaultActions()

		' Nothing here
		Return

	End Sub


	''' <summary>
	''' This returns False without setting up any views.
	''' </summary>
	Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean

		' Nothing here
		Return False


	End Function

End Class
