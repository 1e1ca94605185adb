''' <summary>
''' A dialog that asks the user for a note (e.g. the reason a toll ticket is voided): a caption, a
''' prompt, a multi-line text box and OK/Cancel. ShowAddNote shows it and returns the button
''' pressed with the text; unless blank notes are allowed, OK on a blank note asks for one and keeps
''' the dialog open.
''' </summary>
Public Class frmEnterNote
    Inherits Form

    ''' <summary>What the user did: the button pressed (OK or Cancel) and the note entered.</summary>
    Public Class ReturnNote
        Public Property ReturnValue As DialogResult
        Public Property Note As String
    End Class

    Private ReadOnly lblPrompt As New Label With {.AutoSize = False, .Dock = DockStyle.Top, .Height = 44, .Padding = New Padding(8, 8, 8, 0)}
    Private ReadOnly txtNote As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical, .AcceptsReturn = True, .Dock = DockStyle.Fill}
    Private WithEvents btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    Private ReadOnly btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    Private m_allowBlankNote As Boolean

    Public Sub New()
        MyBase.New()
        Me.FormBorderStyle = FormBorderStyle.Sizable
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(420, 240)
        Me.MinimumSize = New Size(300, 200)

        Dim textPanel As New Panel With {.Dock = DockStyle.Fill, .Padding = New Padding(8, 2, 8, 2)}
        textPanel.Controls.Add(txtNote)
        Dim buttonPanel As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        btnCancel.SetBounds(Me.ClientSize.Width - 88, 7, 80, 26)
        btnOK.SetBounds(Me.ClientSize.Width - 176, 7, 80, 26)
        buttonPanel.Controls.Add(btnOK)
        buttonPanel.Controls.Add(btnCancel)
        Me.Controls.Add(textPanel)
        Me.Controls.Add(buttonPanel)
        Me.Controls.Add(lblPrompt)
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' Shows the dialog (caption, prompt, the note's starting text) and returns the button pressed
    ''' and the note; allowBlankNote False makes a note required for OK.
    ''' </summary>
    Public Function ShowAddNote(ByVal caption As String, ByVal prompt As String, ByVal initialNote As String, ByVal allowBlankNote As Boolean) As ReturnNote
        Me.Text = caption
        lblPrompt.Text = prompt
        txtNote.Text = If(initialNote, String.Empty)
        m_allowBlankNote = allowBlankNote
        Dim result As New ReturnNote
        result.ReturnValue = Me.ShowDialog()
        result.Note = If(result.ReturnValue = DialogResult.OK, txtNote.Text.Trim, String.Empty)
        Return result
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If m_allowBlankNote OrElse txtNote.Text.Trim.Length > 0 Then Exit Sub
        DisplayMessage.ShowMessage("Please enter a note.", MsgBoxStyle.Information)
        Me.DialogResult = DialogResult.None
        txtNote.Focus()
    End Sub

End Class
