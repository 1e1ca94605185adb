''' <summary>
''' A modal dialog that takes an As5300 default password twice and exposes the confirmed, trimmed
''' value through GetPassword. The value is only set after OK passes every check. When focus leaves
''' the first box, an uppercase check runs and clears both boxes if it fails. The OK handler then
''' rejects an empty password, an empty confirmation or a mismatch before it sets DialogResult to OK
''' and closes.
''' </summary>
Public Class FrmAs5300DefaultPassword

    Public Sub New()
        InitializeComponent()
    End Sub

    Private m_Password As String
    ''' <summary>
    ''' This stays Nothing unless OK succeeded, because Cancel closes the form without assigning it.
    ''' </summary>
    ReadOnly Property GetPassword() As String
        Get
            Return m_Password
        End Get
    End Property
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Trimming makes an all-space entry count as empty, so "  Ab " and "Ab" are treated as the
        ' same password.
        Dim pass1 = txtPassword.Text.Trim
        Dim pass2 = txtPasswordConfirm.Text.Trim

        If String.IsNullOrEmpty(pass1) Then
            MessageBox.Show("Please provide a default password then confirm this password.")
            txtPassword.Focus()
        ElseIf String.IsNullOrEmpty(pass2) Then
            MessageBox.Show("Please confirm the password.")
            txtPasswordConfirm.Focus()
        ElseIf Not String.Equals(pass1, pass2, StringComparison.Ordinal) Then
            MessageBox.Show("Your password and password confirmation do not match.  Please ensure both passwords match.")
            txtPassword.Text = String.Empty
            txtPasswordConfirm.Text = String.Empty
            txtPassword.Focus()
        Else
            m_Password = pass1
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub passwordValidated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.Validated
        Dim pass1 = txtPassword.Text.Trim

        If Not String.IsNullOrEmpty(pass1) Then
            If Not AtLeastOneUppercase(pass1) Then
                MessageBox.Show("The As5300 requires the password to contain at least 1 uppercase letter.")
                txtPasswordConfirm.Text = String.Empty
                txtPassword.Text = String.Empty
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True at the first character that Char.IsUpper accepts, so "abC" stops at index 2. An
    ''' empty string returns False.
    ''' </summary>
    Private Function AtLeastOneUppercase(ByVal pass As String) As Boolean
        Dim hasUppercase As Boolean = False
        For i = 0 To pass.Length - 1
            Dim c = pass.Chars(i)
            If Char.IsUpper(c) Then
                hasUppercase = True
                Exit For
            End If
        Next
        Return hasUppercase
    End Function
End Class
