' The tests check the progress window in its error state. One opens it directly with ShowForError.
' The other starts a cancellable upload, clicks Cancel, then switches the window to an error.
' Labels and the button are found by name anywhere in the form's control tree.
Imports System.Windows.Forms

''' <summary>The progress window in its error state: what it shows and that its error details can be opened.</summary>
Public Class CoreProgressErrorTests

    Private Shared Function ControlOf(frm As Form, name As String) As Control
        ' Find with True searches nested controls. Indexing (0) throws if no control has that
        ' name.
        Return frm.Controls.Find(name, True)(0)
    End Function

    <Fact>
    Public Sub AnErrorWindowKeepsTheErrorsMessage()
        Using frm = CAIRS.FrmCoreProgressNotification.ShowForError(New ApplicationException("Failed to load metadata."))
            Assert.Equal("Failed to load metadata.", ControlOf(frm, "lblCurrentProcess").Text)
            Assert.Equal("Failed! Click 'Error Details' for more information", ControlOf(frm, "lblProgressDetails").Text)
        End Using
    End Sub

    <Fact>
    Public Sub AnErrorAfterACancelCanShowItsDetails()
        Using frm As New CAIRS.FrmCoreProgressNotification
            frm.ShowProgress("Uploading file", True)
            Dim button = DirectCast(ControlOf(frm, "btnCancelOrViewError"), Button)
            ' After the cancel click, ShowError must turn the same button into an enabled "Error
            ' Details" button.
            button.PerformClick()
            frm.ShowError(New ApplicationException("The upload failed."))
            Assert.Equal("&Error Details", button.Text)
            Assert.True(button.Enabled)
        End Using
    End Sub

End Class
