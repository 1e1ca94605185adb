''' <summary>
''' A dialog that edits a plain-text note (e.g. the notes of an equipment item in a grid cell): a
''' multi-line text box and OK/Cancel. ShowUpdateText returns the edited text, or the text it was
''' given when the user cancels.
''' </summary>
Public Class FrmGeneralEditTextOnlyNote
    Inherits Form

    Private ReadOnly txtNote As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical, .AcceptsReturn = True, .Dock = DockStyle.Fill}
    Private ReadOnly btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    Private ReadOnly btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

    Public Sub New()
        MyBase.New()
        Me.Text = "Edit Note"
        Me.FormBorderStyle = FormBorderStyle.Sizable
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(420, 240)
        Me.MinimumSize = New Size(300, 200)

        Dim textPanel As New Panel With {.Dock = DockStyle.Fill, .Padding = New Padding(8)}
        textPanel.Controls.Add(txtNote)
        Dim buttonPanel As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        btnCancel.SetBounds(Me.ClientSize.Width - 88, 7, 80, 26)
        btnOK.SetBounds(Me.ClientSize.Width - 176, 7, 80, 26)
        buttonPanel.Controls.Add(btnOK)
        buttonPanel.Controls.Add(btnCancel)
        Me.Controls.Add(textPanel)
        Me.Controls.Add(buttonPanel)
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>Shows the text for editing; the edited text after OK, else the text given.</summary>
    Public Shared Function ShowUpdateText(ByVal existingText As String) As String
        Using frm As New FrmGeneralEditTextOnlyNote
            frm.txtNote.Text = If(existingText, String.Empty)
            frm.txtNote.SelectionStart = frm.txtNote.TextLength
            If frm.ShowDialog() = DialogResult.OK Then Return frm.txtNote.Text
            Return existingText
        End Using
    End Function

End Class
