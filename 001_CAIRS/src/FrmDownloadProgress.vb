' Holds a download status dialog whose label and caption callers update, and whose
' ContinueDownload flag starts True and turns False only when the user confirms the cancel prompt.
Option Strict On

Public Class FrmDownloadProgress

    Private m_continueDownload As Boolean = True


    Public Sub UpdateProgressText(ByVal labelText As String, ByVal formCaptionText As String)
        Me.lblProgress.Text = labelText
        Me.Text = formCaptionText
        Me.Refresh()
    End Sub
    Public ReadOnly Property ContinueDownload() As Boolean
        Get
            Return m_continueDownload
        End Get
    End Property

    Private Sub btnCancelDownload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelDownload.Click
        ' Answering Yes clears the flag before the form closes; the default button is No.
        If MessageBox.Show("Are you sure you want to continue the software download and update?", "Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            m_continueDownload = False
            Me.Close()
        End If
    End Sub
End Class
