' Progress dialog for file uploads. ShowError switches it to a red failure message, and
' DisplayError opens the exception details, ignoring Nothing.
Imports Unique.Utilities
Imports Microsoft.SqlServer.MessageBox

Public Class FrmUploadProgress

    Sub UploadProgressText(ByVal formCaptionText As String, ByVal labelText As String)

        Me.Text = formCaptionText
        lblProgress.Text = labelText
        ' Repaints at once so the new text appears during the ongoing upload.
        Me.Refresh()

    End Sub

    Sub ShowError(ex As Exception)

        lblProgress.ForeColor = Color.Red
        btnPauseUpload.Visible = False
        btnCancelUpload.Text = "&Error Details"
        lblProgress.Text = "File upload failed! Click 'Error Details' for more information"

    End Sub

    Sub DisplayError(ex As Exception)

        If ex Is Nothing Then
            Return
        End If

        DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")

    End Sub

End Class
