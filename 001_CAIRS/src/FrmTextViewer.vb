''' <summary>
''' A window that shows a text to read and copy (e.g. generated code): a read-only, scrollable text
''' box in a fixed-width font, with a Copy and a Close button.
''' </summary>
Public Class FrmTextViewer
    Inherits Form

    Private ReadOnly txtText As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Font = New Font(FontFamily.GenericMonospace, 9.0F), .BackColor = SystemColors.Window}
    Private WithEvents btnCopy As New Button With {.Text = "&Copy", .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    Private ReadOnly btnClose As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

    Public Sub New()
        MyBase.New()
        Me.ClientSize = New Size(800, 600)
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual

        Dim buttonPanel As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        btnClose.SetBounds(Me.ClientSize.Width - 88, 7, 80, 26)
        btnCopy.SetBounds(Me.ClientSize.Width - 176, 7, 80, 26)
        buttonPanel.Controls.Add(btnCopy)
        buttonPanel.Controls.Add(btnClose)
        Me.Controls.Add(txtText)
        Me.Controls.Add(buttonPanel)
        Me.CancelButton = btnClose
        AddHandler btnClose.Click, Sub() Me.Close()
    End Sub

    ''' <summary>Shows the text under the caption in this window.</summary>
    Public Sub ShowText(ByVal text As String, ByVal caption As String)
        Me.Text = caption
        txtText.Text = text
        txtText.Select(0, 0)
        Me.Show()
    End Sub

    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopy.Click
        If String.IsNullOrEmpty(txtText.Text) Then Exit Sub
        Clipboard.SetText(txtText.Text)
    End Sub

End Class
