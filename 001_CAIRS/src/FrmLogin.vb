Public Class FrmLogin

#Region " Private Fields "

    Private m_userName As String
    Private m_userPassword As String
    Private m_userDomain As String

    Private m_credentials As Net.NetworkCredential


#End Region

#Region " Constructor "

    ''' <summary>
    ''' Create new instance of Login form
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        InitializeComponent()


    End Sub

#End Region


    Private Sub FrmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the focus to the UserName field
        txtUsername.Text = m_userName
        txtPassword.Text = m_userPassword
        txtUsername.Focus()

        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Because the properties are set only after both boxes pass the check, a caller that sees
    ''' DialogResult OK can read Credentials without hitting its empty-value exception.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Check that the UserName and Password have been added 

        If txtUsername.Text = "" Or txtPassword.Text = "" Then
            DisplayMessage.ShowMessage("Please enter both a user name and a password", MsgBoxStyle.OkOnly, Nothing)
        Else
            Me.UserName = txtUsername.Text
            Me.Password = txtPassword.Text

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Closing a modal form this way returns a non-OK result, and UserName and Password keep
    ''' whatever they held before the dialog opened.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Public ReadOnly Property Credentials() As System.Net.NetworkCredential
        Get
            If UserName <> "" And Password <> "" Then
                Dim slashIndex As Integer = UserName.IndexOf("\"c)
                If slashIndex > 0 Then
                    Dim domain As String = UserName.Substring(0, slashIndex)
                    Dim user As String = UserName.Substring(slashIndex + 1)
                    m_credentials = New Net.NetworkCredential(user, Password, domain)
                Else
                    m_credentials = New Net.NetworkCredential(UserName, Password)
                End If
            Else
                Throw New Exception("The username and password are required to login.")
            End If

            Return m_credentials
        End Get
    End Property

    Public Property UserName() As String
        Get
            Return m_userName
        End Get
        Set(ByVal Value As String)
            m_userName = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return m_userPassword
        End Get
        Set(ByVal Value As String)
            m_userPassword = Value
        End Set
    End Property

    ''' <summary>
    ''' The restart happens only on OK. Shell returns at once because Wait is False, and the
    ''' one-second sleep lets the new process start before Application.Exit. The connection form is
    ''' disposed in both branches.
    ''' </summary>
    Private Sub linkChangeConnection_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkChangeConnection.LinkClicked
        Dim clientProperties As New FrmConnection()
        If clientProperties.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Shell(Application.ExecutablePath, AppWinStyle.NormalFocus, False, -1)

            ' Give our new process 1 second to spawn
            System.Threading.Thread.Sleep(1 * 1000)

            ' Shutdown this process
            Application.Exit()
        Else

        End If
        clientProperties.Dispose()
    End Sub


End Class
