''' <summary>
''' Splash form that callers drive through the nested ISplashScreenManager interface.
''' SetStatusMessage writes to lblStatus, and that label's TextChanged handler calls Refresh so the
''' new text is painted at once rather than on the next pass of the message loop. Show and Close
''' pass straight to the base Form, and FormReference returns the form itself.
''' SetStatusMessageDelegate has the same signature as SetStatusMessage.
''' </summary>
Public Class FrmSplash
    Implements ISplashScreenManager

#Region "Splash Screen Manager"

    Public Interface ISplashScreenManager
        Sub SetStatusMessage(ByVal message As String)
        Sub Show()
        Sub Close()
        ReadOnly Property FormReference() As FrmSplash
    End Interface

    Public Delegate Sub SetStatusMessageDelegate(ByVal message As String)

    Private Sub lblStatus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStatus.TextChanged
        Me.Refresh()
    End Sub
#End Region

    Private Sub ISplashScreenManager_SetStatusMessage(ByVal message As String) Implements ISplashScreenManager.SetStatusMessage
        Me.lblStatus.Text = message
    End Sub

    Public Overloads Sub Show() Implements ISplashScreenManager.Show
        MyBase.Show()
    End Sub

    Public ReadOnly Property FormReference() As FrmSplash Implements ISplashScreenManager.FormReference
        Get
            Return Me
        End Get
    End Property

    Public Overloads Sub Close() Implements ISplashScreenManager.Close
        MyBase.Close()
    End Sub
End Class
