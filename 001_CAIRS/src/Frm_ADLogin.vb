''' <summary>
''' Asks for the Active Directory domain and the name and password of an account that may read it
''' (the directory lists of users and subscribers). OK closes with DialogResult.OK; the entries are
''' read back from Domain, UserName and Password.
''' </summary>
Public Class Frm_ADLogin
    Inherits System.Windows.Forms.Form

    Private ReadOnly txtDomain As New TextBox With {.Name = "txtDomain", .Left = 110, .Top = 12, .Width = 220}
    Private ReadOnly txtUserName As New TextBox With {.Name = "txtUserName", .Left = 110, .Top = 40, .Width = 220}
    Private ReadOnly txtPassword As New TextBox With {.Name = "txtPassword", .Left = 110, .Top = 68, .Width = 220, .UseSystemPasswordChar = True}
    Private ReadOnly btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Left = 174, .Top = 104, .Width = 75, .DialogResult = DialogResult.OK}
    Private ReadOnly btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .Left = 255, .Top = 104, .Width = 75, .DialogResult = DialogResult.Cancel}

    ''' <summary>The dialog starts with the values entered last time (Nothing: empty).</summary>
    Public Sub New(ByVal domain As String, ByVal userName As String, ByVal password As String)
        MyBase.New()
        Me.Text = "Active Directory Login"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(344, 140)

        Me.Controls.Add(New Label With {.Text = "Domain:", .Left = 12, .Top = 15, .AutoSize = True})
        Me.Controls.Add(New Label With {.Text = "User name:", .Left = 12, .Top = 43, .AutoSize = True})
        Me.Controls.Add(New Label With {.Text = "Password:", .Left = 12, .Top = 71, .AutoSize = True})
        Me.Controls.AddRange(New Control() {txtDomain, txtUserName, txtPassword, btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel

        txtDomain.Text = If(domain, String.Empty)
        txtUserName.Text = If(userName, String.Empty)
        txtPassword.Text = If(password, String.Empty)
    End Sub

    Public ReadOnly Property Domain As String
        Get
            Return txtDomain.Text.Trim()
        End Get
    End Property

    Public ReadOnly Property UserName As String
        Get
            Return txtUserName.Text.Trim()
        End Get
    End Property

    Public ReadOnly Property Password As String
        Get
            Return txtPassword.Text
        End Get
    End Property

End Class
