' Collects a server, database, credentials, driver choice and target path, and on Write hands them
' to SolrConfigUtility.WriteDbDataConfig, reporting success or the error. The path box is
' prefilled with the utility's default path when the form is built. An empty path is passed as
' Nothing. The integrated security box only disables the user and password boxes; their text is
' still passed. The form auto-sizes around a two-column table of caption and control rows.
Imports Unique.CoreBase.GlobalSearch

''' <summary>
''' Writes the search engine's data import configuration (its database connection and the import
''' queries, SolrConfigUtility.WriteDbDataConfig) for the database the user enters.
''' </summary>
Public Class FrmGlobalSearchConfig
    Inherits Form

    Private ReadOnly txtServer As New TextBox With {.Width = 260}
    Private ReadOnly txtDatabase As New TextBox With {.Width = 260}
    Private ReadOnly txtUser As New TextBox With {.Width = 260}
    Private ReadOnly txtPassword As New TextBox With {.Width = 260, .UseSystemPasswordChar = True}
    Private WithEvents chkIntegratedSecurity As New CheckBox With {.Text = "Integrated security", .AutoSize = True}
    Private ReadOnly chkJtdsDriver As New CheckBox With {.Text = "jTDS driver (otherwise the Microsoft driver)", .AutoSize = True}
    Private ReadOnly txtFilePath As New TextBox With {.Width = 260}
    Private WithEvents btnWrite As New Button With {.Text = "Write", .AutoSize = True}
    Private WithEvents btnClose As New Button With {.Text = "Close", .AutoSize = True}

    Public Sub New()
        Me.Text = "Write Search Engine Config File"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink

        ' AddRow always adds a label and then a control, so each call fills one row: the caption
        ' in the first column and the control in the second. The order of the calls is the order
        ' on screen.
        Dim layout As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Dock = DockStyle.Fill, .Padding = New Padding(8)}
        AddRow(layout, "Server", txtServer)
        AddRow(layout, "Database", txtDatabase)
        AddRow(layout, "User", txtUser)
        AddRow(layout, "Password", txtPassword)
        ' An empty caption keeps the check box in the second column, under the text boxes.
        AddRow(layout, "", chkIntegratedSecurity)
        AddRow(layout, "", chkJtdsDriver)
        AddRow(layout, "Config file", txtFilePath)
        ' With right-to-left flow, Close, added first, sits rightmost and Write sits to its left.
        Dim buttons As New FlowLayoutPanel With {.AutoSize = True, .FlowDirection = FlowDirection.RightToLeft, .Dock = DockStyle.Fill}
        buttons.Controls.Add(btnClose)
        buttons.Controls.Add(btnWrite)
        AddRow(layout, "", buttons)
        Me.Controls.Add(layout)
        Me.AcceptButton = btnWrite
        Me.CancelButton = btnClose

        ' If reading the default path throws, the box starts empty, so a write without a typed
        ' path passes Nothing.
        Try
            txtFilePath.Text = SolrConfigUtility.DbDataConfigXMLPath
        Catch ex As Exception
            txtFilePath.Text = String.Empty
        End Try
    End Sub

    Private Shared Sub AddRow(ByVal layout As TableLayoutPanel, ByVal caption As String, ByVal ctl As Control)
        layout.Controls.Add(New Label With {.Text = caption, .AutoSize = True, .Anchor = AnchorStyles.Left})
        layout.Controls.Add(ctl)
    End Sub

    ''' <summary>
    ''' Only Enabled changes; whatever was typed in user and password stays and is still sent.
    ''' </summary>
    Private Sub chkIntegratedSecurity_CheckedChanged(sender As Object, e As EventArgs) Handles chkIntegratedSecurity.CheckedChanged
        txtUser.Enabled = Not chkIntegratedSecurity.Checked
        txtPassword.Enabled = Not chkIntegratedSecurity.Checked
    End Sub

    Private Sub btnWrite_Click(sender As Object, e As EventArgs) Handles btnWrite.Click
        ' Blank or whitespace-only server or database stops the write; user and password are not
        ' required.
        If txtServer.Text.Trim = String.Empty OrElse txtDatabase.Text.Trim = String.Empty Then
            DisplayMessage.ShowMessage("Please enter the server and the database.", MsgBoxStyle.Information)
            Exit Sub
        End If
        Try
            ' An empty path becomes Nothing, leaving the location to WriteDbDataConfig.
            Dim filePath As String = If(txtFilePath.Text.Trim = String.Empty, Nothing, txtFilePath.Text.Trim)
            ' Server and database are trimmed, but user and password are passed exactly as typed.
            SolrConfigUtility.WriteDbDataConfig(txtServer.Text.Trim, txtDatabase.Text.Trim, txtUser.Text, txtPassword.Text,
                                                chkJtdsDriver.Checked, chkIntegratedSecurity.Checked, filePath)
            DisplayMessage.ShowMessage("The config file was written.", MsgBoxStyle.Information)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
