' A dialog that assembles a SQL Server connection string from what the user picks and types. Every
' control's change handler writes into one shared SqlConnectionStringBuilder, so at any moment
' that builder holds the current choices. The server list comes from the network enumerator. The
' database list is fetched on demand with a separate, narrower builder. OK copies the builder's
' string into the ConnectionString property and Cancel sets it to empty. The shared
' BrowseSQLConnectionString shows the dialog modally and returns that property.
Imports System.Data.Sql
Imports System.Data.SqlClient

Public Class FrmConnStringBuilder
    ''' <summary>
    ''' The enumerator is the single shared instance; GetDataSources queries the network for SQL
    ''' Server instances, so results depend on what answers at that moment.
    ''' </summary>
    Private DSE As SqlDataSourceEnumerator = SqlDataSourceEnumerator.Instance
    Private tblSources As DataTable
    ''' <summary>
    ''' The one piece of state all handlers share; test, OK and the database lookup all read from
    ''' it.
    ''' </summary>
    Private ConnStrBldr As SqlConnectionStringBuilder = New SqlConnectionStringBuilder

    ''' <summary>
    ''' Reused by the database lookup, the test and OK, each of which replaces it with a new
    ''' connection.
    ''' </summary>
    Private SQLConnection As SqlConnection

    Private Sub frmConnStringBldr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtPassword.PasswordChar = "*"c
    End Sub

    Private Sub btnRefreshServerNames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshServerNames.Click
        ' The returned table has one row per instance found, with ServerName and InstanceName
        ' columns, and may have no rows.
        Dim tblSources = DSE.GetDataSources()

        Dim Col As New DataColumn
        With Col
            .DataType = GetType(String)
            .ColumnName = "ServerInstance"
            ' Computed per row: server HOST1 with instance INST1 gives HOST1\INST1, while a null
            ' instance (a default instance) gives just HOST1.
            .Expression = "IIF(TRIM(InstanceName) is not Null, ServerName + '\' + InstanceName, Servername)"
        End With

        tblSources.Columns.Add(Col)

        Dim tblView As New DataView
        tblView.Table = tblSources

        Dim ServerGrid As New DataGrid
        ServerGrid.DataSource = tblView

        With Me.cboServerName
            .DataSource = tblSources
            .DisplayMember = "ServerInstance"
            .ValueMember = "ServerInstance"
            ' Binding would otherwise preselect the first row; clearing the text leaves no server
            ' chosen, and the TextChanged handler then sets DataSource to empty.
            .Text = ""
        End With

    End Sub

    Private Sub cboServerName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboServerName.SelectedIndexChanged
        ConnStrBldr.DataSource = cboServerName.Text
    End Sub

    Private Sub cboServerName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboServerName.TextChanged
        ' Both selection and free typing feed DataSource, so a server name that is not in the list
        ' still works.
        ConnStrBldr.DataSource = cboServerName.Text
    End Sub
    Private Sub rbtnIntSec_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnIntSec.CheckedChanged
        ' Integrated security disables the credential fields, and only the user/password radio
        ' re-enables them; whichever radio ends up checked last decides IntegratedSecurity.
        If rbtnIntSec.Checked Then
            ConnStrBldr.IntegratedSecurity = True
            txtUser.Enabled = False
            txtPassword.Enabled = False
            chkboxSavePW.Enabled = False
        Else
            ConnStrBldr.IntegratedSecurity = False
        End If

    End Sub
    Private Sub rbtnUserPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnUserPassword.CheckedChanged
        If rbtnUserPassword.Checked Then
            ConnStrBldr.IntegratedSecurity = False
            txtUser.Enabled = True
            txtPassword.Enabled = True
            chkboxSavePW.Enabled = True
        Else
            ConnStrBldr.IntegratedSecurity = True
        End If
    End Sub
    Private Sub cboDatabase_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatabase.SelectedIndexChanged
        ConnStrBldr.InitialCatalog = cboDatabase.Text
    End Sub

    Private Sub cboDatabase_TExtChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatabase.TextChanged
        ConnStrBldr.InitialCatalog = cboDatabase.Text
    End Sub

    Private Sub chkboxSavePW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkboxSavePW.CheckedChanged
        ' When false, an opened SqlConnection no longer exposes the password through its
        ' ConnectionString.
        If chkboxSavePW.Checked Then
            ConnStrBldr.PersistSecurityInfo = True
        Else
            ConnStrBldr.PersistSecurityInfo = False
        End If
    End Sub
    Private Sub txtUser_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser.TextChanged
        ConnStrBldr.UserID = txtUser.Text
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        ConnStrBldr.Password = txtPassword.Text
    End Sub

    ''' <summary>
    ''' Runs each time the list drops down, so the list reflects the current server and credentials.
    ''' </summary>
    Private Sub cboDatabase_OpenDropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatabase.DropDown
        Dim SQLCommand As New System.Data.SqlClient.SqlCommand
        Dim Dr As SqlDataReader = Nothing
        Dim dbs As New List(Of String)

        Try
            ' Builds a fresh builder with only server and login, so an already chosen
            ' InitialCatalog cannot stop the listing connection.
            Dim ListBldr As New SqlConnectionStringBuilder
            ListBldr.DataSource = ConnStrBldr.DataSource
            If ConnStrBldr.IntegratedSecurity Then
                ListBldr.IntegratedSecurity = True
            Else
                ListBldr.UserID = ConnStrBldr.UserID
                ListBldr.Password = ConnStrBldr.Password
            End If
            SQLConnection = New SqlConnection(ListBldr.ConnectionString)

            SQLConnection.Open()

            With SQLCommand
                .Connection = SQLConnection
                .CommandType = CommandType.StoredProcedure
                ' The stored procedure returns one row per database, with the name in the first
                ' column.
                .CommandText = "sp_databases"

            End With

            Dr = SQLCommand.ExecuteReader()

            While Dr.Read()
                dbs.Add(Dr.GetString(0))
            End While

            With Me.cboDatabase
                .DataSource = dbs
                .DisplayMember = "Databases"
                .Text = ""
            End With


        Catch ex As Exception
            ' Any failure, such as an unreachable server or a rejected login, is only shown to the
            ' user, and the combo keeps its earlier contents.
            MessageBox.Show(ex.Message)
        Finally
            ' Runs on success or error, closing the reader before its connection.
            If Dr IsNot Nothing Then Dr.Close()
            If SQLConnection IsNot Nothing Then SQLConnection.Close()
        End Try
    End Sub

    Private Sub btnTestConn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestConn.Click

        'create connection using new string
        SQLConnection = New SqlConnection(ConnStrBldr.ConnectionString)
        Try
            ' Only proves the string can open a connection; the result is not stored and does not
            ' affect OK.
            SQLConnection.Open()
            SQLConnection.Close()
            MessageBox.Show("Connection Successful")
        Catch ex As Exception
            MessageBox.Show("The connection failed:" & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Read-only to callers; it is set only by OK, to the builder's text, or by Cancel, to empty.
    ''' </summary>
    Public Property ConnectionString As String
        Private Set(value As String)
            m_ConnectionString = value
        End Set
        Get
            Return m_ConnectionString
        End Get
    End Property
    Private m_ConnectionString As String

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'set connection string and close form
        SQLConnection = New SqlConnection(ConnStrBldr.ConnectionString)
        ConnectionString = SQLConnection.ConnectionString
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ConnectionString = String.Empty
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkboxShowPW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkboxShowPW.CheckedChanged
        If chkboxShowPW.Checked Then
            ' Assigning an empty string here turns masking off so the password is shown in clear.
            txtPassword.PasswordChar = ""
        Else
            txtPassword.PasswordChar = "*"c
        End If
    End Sub

    Public Shared Function BrowseSQLConnectionString() As String
        Using frm As New UI.FrmConnStringBuilder
            ' Any result other than OK, including closing the window, falls through to an empty
            ' string; Using disposes the form only after the property has been read.
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Return frm.ConnectionString
            End If
            Return String.Empty
        End Using
    End Function
End Class
