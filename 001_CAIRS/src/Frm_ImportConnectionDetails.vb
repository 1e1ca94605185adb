' Builds an OLE DB connection string from the provider, data source, catalog and credential
' entries, and keeps the result in the text box that ConnectionString returns. Every entry change
' rebuilds the string through UpdateConnectionString, which also turns the user and password boxes
' off while integrated security is checked. Test opens a connection with the current text and
' reports the outcome, and Copy puts non-empty text on the clipboard.
Option Strict On
Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' The connection string builder of the import window (Frm_ImportMain's "Connection String
''' Builder" button): composes an OLE DB connection string for an import project's external data
''' source from its parts, tests it by opening the connection and copies it for pasting into the
''' project's connection string field.
''' </summary>
Public Class Frm_ImportConnectionDetails

    Public Sub New()
        InitializeComponent()
        cboProvider.Items.AddRange(New Object() {"Microsoft.ACE.OLEDB.12.0", "Microsoft.Jet.OLEDB.4.0", "SQLOLEDB", "MSOLEDBSQL"})
        cboProvider.SelectedIndex = 0
        ' Fills the string box before any entry is edited, so the form opens showing a string for
        ' the default provider.
        UpdateConnectionString()
    End Sub

    ''' <summary>The connection string built from the entries.</summary>
    Public ReadOnly Property ConnectionString As String
        Get
            Return txtConnectionString.Text
        End Get
    End Property

    Private Function BuildConnectionString() As String
        Dim builder As New OleDbConnectionStringBuilder
        ' Blank entries are left out instead of being written as empty keys.
        If cboProvider.Text.Trim <> String.Empty Then builder.Provider = cboProvider.Text.Trim
        If txtDataSource.Text.Trim <> String.Empty Then builder.DataSource = txtDataSource.Text.Trim
        If txtInitialCatalog.Text.Trim <> String.Empty Then builder("Initial Catalog") = txtInitialCatalog.Text.Trim
        ' When integrated security is checked, any typed user ID and password are left out of the
        ' string, not just disabled.
        If chkIntegratedSecurity.Checked Then
            builder("Integrated Security") = "SSPI"
        Else
            If txtUserID.Text.Trim <> String.Empty Then builder("User ID") = txtUserID.Text.Trim
            ' The password is not trimmed, so leading or trailing spaces stay part of it.
            If txtPassword.Text <> String.Empty Then builder("Password") = txtPassword.Text
        End If
        Return builder.ConnectionString
    End Function

    Private Sub UpdateConnectionString()
        txtConnectionString.Text = BuildConnectionString()
        txtUserID.Enabled = Not chkIntegratedSecurity.Checked
        txtPassword.Enabled = Not chkIntegratedSecurity.Checked
    End Sub

    Private Sub Entry_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles cboProvider.TextChanged, txtDataSource.TextChanged, txtInitialCatalog.TextChanged, txtUserID.TextChanged, txtPassword.TextChanged, chkIntegratedSecurity.CheckedChanged
        UpdateConnectionString()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse.Click
        Using dlg As New OpenFileDialog
            dlg.Title = "Select the data source file"
            dlg.Filter = "Data files (*.mdb;*.accdb;*.xls;*.xlsx)|*.mdb;*.accdb;*.xls;*.xlsx|All files (*.*)|*.*"
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtDataSource.Text = dlg.FileName
        End Using
    End Sub

    Private Sub btnTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTest.Click
        Try
            ' Any failure, including a malformed string rejected by the constructor, lands in the
            ' catch and its message is shown.
            Using cn As New OleDbConnection(Me.ConnectionString)
                ' The Using block closes the connection right after opening it, so only whether it
                ' can be opened is tested.
                cn.Open()
            End Using
            DisplayMessage.Show("The connection was opened successfully.", "Test Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            DisplayMessage.Show("The connection could not be opened." & vbCrLf & vbCrLf & ex.Message, "Test Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopy.Click
        ' Empty text is skipped because Clipboard.SetText throws on an empty string.
        If Me.ConnectionString <> String.Empty Then Clipboard.SetText(Me.ConnectionString)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
