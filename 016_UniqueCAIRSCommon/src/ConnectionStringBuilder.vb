' Lets the user enter a server, database, user and password (or choose integrated security), turns
' them into a connection string through a ConnectionString object, shows the result, and can test
' it by opening a SqlConnection. Server and database names are remembered in two ArrayLists that
' are bound to the combo boxes on Load, and each OK click adds any new names to them. The host
' hands in or reads back those lists through ServerList and DatabaseList, can preload the fields
' with SetNewConnectionString, and reacts to the OK, Cancel and Test events this class raises.
Imports System.Windows.Forms

Public Class ConnectionStringBuilder

    Event Cancel()
    Event OK()
    Event Test()

    Private Const SERVER As String = "Data Source="
    Private Const DATABASE As String = "Initial Catalog="
    Private Const USER As String = "User="
    Private Const PASSWORD As String = "Password="
    Private Const INTEGRATED_SECURITY As String = "Integrated Security=SSPI"
    Private Const SEMI_COLON As String = ";"
    Private Const CLEAR_ITEM As String = "Clear..."

    ''' <summary>
    ''' ServerList and DatabaseList hand out these same list instances, so names added in
    ''' btnOK_Click are visible to any caller holding the reference.
    ''' </summary>
    Private m_serverList As New ArrayList
    Private m_databaseList As New ArrayList
    Private m_connectionStringToEdit As String
    ''' <summary>
    ''' Created either by SetNewConnectionString or on the first BuildConString call; until then the
    ''' ConnectionString property returns an empty string.
    ''' </summary>
    Private m_ConStr As ConnectionString
    Private m_useIntegratedSecurity As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Parses the given string into a fresh ConnectionString and copies its parts into the
    ''' controls; setting the checkbox raises CheckedChanged only when its value actually changes,
    ''' which then rebuilds from the controls.
    ''' </summary>
    Public Sub SetNewConnectionString(ByVal conString As String)
        m_ConStr = New ConnectionString(conString)
        cboDatabase.Text = m_ConStr.Database
        cboServer.Text = m_ConStr.Server
        txtUser.Text = m_ConStr.UserName
        txtPassword.Text = m_ConStr.Password
        cboxIntegrated.Checked = m_ConStr.UseIntegratedSecurity
    End Sub

    ''' <summary>
    ''' The user and password boxes are disabled while integrated security is on. The string is
    ''' rebuilt at once, so any missing-field warning from BuildConString can appear as soon as the
    ''' box is toggled.
    ''' </summary>
    Private Sub cboxIntegrated_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboxIntegrated.CheckedChanged

        If cboxIntegrated.Checked = True Then
            txtUser.Enabled = False
            txtPassword.Enabled = False
            m_useIntegratedSecurity = True
        Else
            txtUser.Enabled = True
            txtPassword.Enabled = True
            m_useIntegratedSecurity = False
        End If

        BuildConString()

    End Sub

    ''' <summary>
    ''' The combo boxes are filled only here, so lists assigned after Load are not shown by this
    ''' code.
    ''' </summary>
    Private Sub ConnectionStringBuilder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        BindServerList()
        BindDatabaseList()
    End Sub

    ''' <summary>
    ''' Each entry is added by its ToString value, and CLEAR_ITEM always goes last, so an empty list
    ''' still yields the single Clear... entry.
    ''' </summary>
    Private Sub BindServerList()
        cboServer.Items.Clear()
        For i As Integer = 0 To m_serverList.Count - 1
            cboServer.Items.Add(m_serverList.Item(i).ToString)
        Next
        cboServer.Items.Add(CLEAR_ITEM)
    End Sub

    Private Sub BindDatabaseList()
        cboDatabase.Items.Clear()
        For i As Integer = 0 To m_databaseList.Count - 1
            cboDatabase.Items.Add(m_databaseList.Item(i).ToString)
        Next
        cboDatabase.Items.Add(CLEAR_ITEM)
    End Sub

    ''' <summary>
    ''' Pushes all five control values into m_ConStr, creating it on first use, then asks it to
    ''' build the string.
    ''' </summary>
    Private Sub BuildConString()

        If m_ConStr Is Nothing Then
            m_ConStr = New ConnectionString(Me.cboServer.Text, Me.cboDatabase.Text, Me.txtUser.Text, Me.txtPassword.Text, Me.cboxIntegrated.Checked)
        Else
            m_ConStr.Server = cboServer.Text
            m_ConStr.Database = cboDatabase.Text
            m_ConStr.UserName = txtUser.Text
            m_ConStr.Password = txtPassword.Text
            m_ConStr.UseIntegratedSecurity = cboxIntegrated.Checked
        End If

        ' Each required-field exception shows its own warning and moves focus to the matching
        ' control; any other exception gets a generic error box with its message.
        Try
            m_ConStr.BuildConnectionString()
        Catch ex As ConnectionString.ServerRequiredException
            MessageBox.Show("Server is required please fill in the Server text box.", "Server Required", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            cboServer.Focus()
        Catch ex As ConnectionString.DatabaseRequiredException
            MessageBox.Show("Database is required please fill in the database text box.", "Database Required", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            cboDatabase.Focus()
        Catch ex As ConnectionString.UserRequiredException
            MessageBox.Show("Inegrated Security is unchecked therefor the User is required please fill in the User text box.", "User Required", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtUser.Focus()
        Catch ex As ConnectionString.PasswordRequiredException
            MessageBox.Show("Inegrated Security is unchecked therefor the Password is required please fill in the Password text box.", "Password Required", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPassword.Focus()
        Catch ex As Exception
            MessageBox.Show("Error generating the Connection String." & vbNewLine & vbNewLine & ex.Message, "Connection String Generation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Runs after the Try whether or not building failed, so the box shows whatever m_ConStr
        ' holds at that point.
        Me.txtConString.Text = Me.m_ConStr.ConnectionString

    End Sub

    ''' <summary>
    ''' Test is raised after the message box whether the connection succeeded or threw.
    ''' </summary>
    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click

        Try
            If TestConnection() Then
                MessageBox.Show("Connection to database succeeded.", "Connection Success!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Error connecting to the database." & vbCrLf & vbCrLf & ex.Message, "Connection Failed!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        RaiseEvent Test()

    End Sub

    ''' <summary>
    ''' Opens a connection with the last built string from the ConnectionString property, not the
    ''' current control text, so edits that have not been built yet are not tested. It returns True
    ''' only when Open succeeds; failures propagate to btnTest_Click, and Finally closes the
    ''' connection either way.
    ''' </summary>
    Private Function TestConnection() As Boolean

        Dim con As New System.Data.SqlClient.SqlConnection(ConnectionString)

        Try
            con.Open()
            TestConnection = True
        Finally
            con.Close()
        End Try

    End Function

    ''' <summary>
    ''' The string is rebuilt before saving names. ArrayList.Contains compares strings by Equals,
    ''' which is case-sensitive, so "Srv" and "srv" would both be kept.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        BuildConString()

        If Not m_serverList.Contains(cboServer.Text) Then m_serverList.Add(cboServer.Text)
        If Not m_databaseList.Contains(cboDatabase.Text) Then m_databaseList.Add(cboDatabase.Text)

        RaiseEvent OK()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent Cancel()
    End Sub

    Private Sub btnBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuild.Click
        BuildConString()
    End Sub

    ''' <summary>
    ''' Selects the whole string and copies it to the clipboard, skipping the copy when the box is
    ''' empty.
    ''' </summary>
    Private Sub txtConString_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtConString.MouseClick
        txtConString.SelectAll()
        If txtConString.Text <> "" Then My.Computer.Clipboard.SetText(txtConString.Text)
    End Sub

    ''' <summary>
    ''' Choosing the Clear... entry asks for confirmation, with No as the default button.
    ''' </summary>
    Private Sub cboServer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboServer.SelectedIndexChanged
        If cboServer.Text = CLEAR_ITEM Then
            Const message As String = "Are you sure you want to clear all of the saved servers?"
            Const caption As String = "Clear saved server list"
            Dim dr As DialogResult
            dr = MessageBox.Show(message, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If dr = Windows.Forms.DialogResult.Yes Then
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks for the same confirmation as the server box, but for the database list.
    ''' </summary>
    Private Sub cboDatabase_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatabase.SelectedIndexChanged
        If cboDatabase.Text = CLEAR_ITEM Then
            Const message As String = "Are you sure you want to clear all of the saved databases?"
            Const caption As String = "Clear saved database list"
            Dim dr As DialogResult
            dr = MessageBox.Show(message, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If dr = Windows.Forms.DialogResult.Yes Then
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads from m_ConStr, so it reflects the last successful or partial build rather than the
    ''' current control text.
    ''' </summary>
    Public Property ConnectionString() As String
        Get
            If m_ConStr Is Nothing Then Return String.Empty
            Return m_ConStr.ConnectionString
        End Get
        Set(ByVal conStr As String)

        End Set
    End Property

    ''' <summary>
    ''' Returns the live list; replacing it before Load sets which names are bound to the database
    ''' box.
    ''' </summary>
    Public Property DatabaseList() As ArrayList
        Get
            Return m_databaseList
        End Get
        Set(ByVal value As ArrayList)
            m_databaseList = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live list; replacing it before Load sets which names are bound to the server
    ''' box.
    ''' </summary>
    Public Property ServerList() As ArrayList
        Get
            Return m_serverList
        End Get
        Set(ByVal value As ArrayList)
            m_serverList = value
        End Set
    End Property

End Class
