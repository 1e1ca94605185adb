''' <summary>
''' A small dialog that asks the user for one line of text (a name, a mask part): a message, a
''' text box and OK/Cancel. With ResponseRequired, OK on a blank text shows RequiredMsg and keeps
''' the dialog open.
''' </summary>
Public Class frmReplyBox
    Inherits Form

    Private ReadOnly lblMessage As New Label With {.AutoSize = False, .Dock = DockStyle.Top, .Height = 48, .Padding = New Padding(8, 8, 8, 0)}
    Private ReadOnly txtReply As New TextBox With {.Dock = DockStyle.Top}
    Private WithEvents btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    Private ReadOnly btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

    Public Sub New()
        MyBase.New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(380, 130)

        Dim textPanel As New Panel With {.Dock = DockStyle.Top, .Height = 30, .Padding = New Padding(8, 2, 8, 2)}
        textPanel.Controls.Add(txtReply)
        btnCancel.SetBounds(Me.ClientSize.Width - 88, Me.ClientSize.Height - 34, 80, 26)
        btnOK.SetBounds(Me.ClientSize.Width - 176, Me.ClientSize.Height - 34, 80, 26)
        Me.Controls.Add(btnOK)
        Me.Controls.Add(btnCancel)
        Me.Controls.Add(textPanel)
        Me.Controls.Add(lblMessage)
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>The message above the text box.</summary>
    Public Property DisplayMsg As String
        Get
            Return lblMessage.Text
        End Get
        Set(value As String)
            lblMessage.Text = value
        End Set
    End Property

    Public Property FormCaption As String
        Get
            Return Me.Text
        End Get
        Set(value As String)
            Me.Text = value
        End Set
    End Property

    ''' <summary>The most characters the text may have (0: no limit).</summary>
    Public Property MaxLength As Integer
        Get
            Return txtReply.MaxLength
        End Get
        Set(value As Integer)
            txtReply.MaxLength = If(value > 0, value, 32767)
        End Set
    End Property

    ''' <summary>OK needs a text that is not blank.</summary>
    Public Property ResponseRequired As Boolean

    ''' <summary>The message shown when OK is pressed on a blank text that is required.</summary>
    Public Property RequiredMsg As String = "A response is required."

    ''' <summary>The text the user entered (or the text to start with).</summary>
    Public Property InputText As String
        Get
            Return txtReply.Text
        End Get
        Set(value As String)
            txtReply.Text = value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If ResponseRequired AndAlso txtReply.Text.Trim() = String.Empty Then
            DisplayMessage.ShowMessage(RequiredMsg, MsgBoxStyle.Exclamation, Me.Text)
            Me.DialogResult = DialogResult.None
            txtReply.Focus()
        End If
    End Sub

    ''' <summary>Asks for a text; returns it, or Nothing when the user cancels.</summary>
    Public Shared Function ShowGetReply(ByVal message As String, ByVal caption As String, ByVal defaultText As String) As String
        Using frm As New frmReplyBox
            frm.DisplayMsg = message
            frm.FormCaption = caption
            frm.InputText = defaultText
            If frm.ShowDialog() <> DialogResult.OK Then Return Nothing
            Return frm.InputText
        End Using
    End Function

End Class
