''' <summary>
''' The connection settings of this client: whether it reaches the system through the service
''' (else in process, on the database its configuration names), the service address and whether
''' the system proxy is bypassed. OK stores them in the user settings and applies them to the
''' gateway, so the next connection check uses them.
''' </summary>
Public Class FrmConnection
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkUseWebService As System.Windows.Forms.CheckBox
    Friend WithEvents lblServiceAddress As System.Windows.Forms.Label
    Friend WithEvents txtServiceAddress As System.Windows.Forms.TextBox
    Friend WithEvents chkBypassProxy As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.chkUseWebService = New System.Windows.Forms.CheckBox
        Me.lblServiceAddress = New System.Windows.Forms.Label
        Me.txtServiceAddress = New System.Windows.Forms.TextBox
        Me.chkBypassProxy = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.chkUseWebService.AutoSize = True
        Me.chkUseWebService.Location = New System.Drawing.Point(12, 12)
        Me.chkUseWebService.Name = "chkUseWebService"
        Me.chkUseWebService.Text = "Connect through the cairs.net service"
        Me.lblServiceAddress.AutoSize = True
        Me.lblServiceAddress.Location = New System.Drawing.Point(12, 40)
        Me.lblServiceAddress.Name = "lblServiceAddress"
        Me.lblServiceAddress.Text = "Service address:"
        Me.txtServiceAddress.Location = New System.Drawing.Point(12, 58)
        Me.txtServiceAddress.Name = "txtServiceAddress"
        Me.txtServiceAddress.Size = New System.Drawing.Size(386, 21)
        Me.chkBypassProxy.AutoSize = True
        Me.chkBypassProxy.Location = New System.Drawing.Point(12, 88)
        Me.chkBypassProxy.Name = "chkBypassProxy"
        Me.chkBypassProxy.Text = "Bypass the system proxy server"
        Me.btnOK.Location = New System.Drawing.Point(242, 120)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Text = "OK"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(323, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = "Cancel"
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(410, 155)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkUseWebService, Me.lblServiceAddress, Me.txtServiceAddress, Me.chkBypassProxy, Me.btnOK, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmConnection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connection"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' Fills the controls from the user settings. ShowServiceFields is called here because
    ''' CheckedChanged does not fire when the stored value matches the unchecked default.
    ''' </summary>
    Private Sub FrmConnection_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        chkUseWebService.Checked = My.Settings.UseWebService
        txtServiceAddress.Text = My.Settings.Unique_CAIRS_WS_Service
        chkBypassProxy.Checked = My.Settings.BypassSystemProxyServer
        ShowServiceFields()
    End Sub

    Private Sub chkUseWebService_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkUseWebService.CheckedChanged
        ShowServiceFields()
    End Sub

    ''' <summary>The address and proxy settings matter only for the service.</summary>
    Private Sub ShowServiceFields()
        ' Disabled fields keep their text, so OK still stores the address and proxy choice when
        ' the service is off.
        txtServiceAddress.Enabled = chkUseWebService.Checked
        chkBypassProxy.Enabled = chkUseWebService.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' The address is required only for a service connection, and an address of only spaces
        ' counts as empty. Return keeps the dialog open with nothing stored.
        If chkUseWebService.Checked AndAlso txtServiceAddress.Text.Trim = String.Empty Then
            DisplayMessage.Show("Please enter the address of the cairs.net service.", "Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        My.Settings.UseWebService = chkUseWebService.Checked
        My.Settings.Unique_CAIRS_WS_Service = txtServiceAddress.Text.Trim
        My.Settings.BypassSystemProxyServer = chkBypassProxy.Checked
        My.Settings.Save()
        ' The gateway gets the values just stored, so it and the user settings agree.
        Unique.Base.Gateway.Settings.UseWebService = My.Settings.UseWebService
        Unique.Base.Gateway.Settings.WebServiceURL = My.Settings.Unique_CAIRS_WS_Service
        Unique.Base.Gateway.Settings.BypassSystemProxySettings = My.Settings.BypassSystemProxyServer
        ' btnOK has no DialogResult of its own, unlike btnCancel, so OK is set here before
        ' closing.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
