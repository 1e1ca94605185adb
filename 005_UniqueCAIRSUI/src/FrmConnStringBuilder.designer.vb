<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConnStringBuilder
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cboServerName = New System.Windows.Forms.ComboBox()
        Me.lblDataSource = New System.Windows.Forms.Label()
        Me.btnRefreshServerNames = New System.Windows.Forms.Button()
        Me.lblSpecifySQLData = New System.Windows.Forms.Label()
        Me.lblSQLLoginInfo = New System.Windows.Forms.Label()
        Me.rbtnIntSec = New System.Windows.Forms.RadioButton()
        Me.rbtnUserPassword = New System.Windows.Forms.RadioButton()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblDatabase = New System.Windows.Forms.Label()
        Me.cboDatabase = New System.Windows.Forms.ComboBox()
        Me.btnTestConn = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.chkboxSavePW = New System.Windows.Forms.CheckBox()
        Me.chkboxShowPW = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'cboServerName
        '
        Me.cboServerName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboServerName.FormattingEnabled = True
        Me.cboServerName.Location = New System.Drawing.Point(50, 55)
        Me.cboServerName.Name = "cboServerName"
        Me.cboServerName.Size = New System.Drawing.Size(255, 21)
        Me.cboServerName.TabIndex = 0
        '
        'lblDataSource
        '
        Me.lblDataSource.AutoSize = True
        Me.lblDataSource.Location = New System.Drawing.Point(32, 39)
        Me.lblDataSource.Name = "lblDataSource"
        Me.lblDataSource.Size = New System.Drawing.Size(319, 13)
        Me.lblDataSource.TabIndex = 1
        Me.lblDataSource.Text = "1. Select or enter a server name or IP address and instance name:"
        '
        'btnRefreshServerNames
        '
        Me.btnRefreshServerNames.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefreshServerNames.Location = New System.Drawing.Point(303, 54)
        Me.btnRefreshServerNames.Name = "btnRefreshServerNames"
        Me.btnRefreshServerNames.Size = New System.Drawing.Size(54, 21)
        Me.btnRefreshServerNames.TabIndex = 2
        Me.btnRefreshServerNames.Text = "Refresh"
        Me.btnRefreshServerNames.UseVisualStyleBackColor = True
        '
        'lblSpecifySQLData
        '
        Me.lblSpecifySQLData.AutoSize = True
        Me.lblSpecifySQLData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecifySQLData.Location = New System.Drawing.Point(12, 13)
        Me.lblSpecifySQLData.Name = "lblSpecifySQLData"
        Me.lblSpecifySQLData.Size = New System.Drawing.Size(339, 16)
        Me.lblSpecifySQLData.TabIndex = 3
        Me.lblSpecifySQLData.Text = "Specify the following to build your SQL connection string:"
        '
        'lblSQLLoginInfo
        '
        Me.lblSQLLoginInfo.AutoSize = True
        Me.lblSQLLoginInfo.Location = New System.Drawing.Point(32, 84)
        Me.lblSQLLoginInfo.Name = "lblSQLLoginInfo"
        Me.lblSQLLoginInfo.Size = New System.Drawing.Size(182, 13)
        Me.lblSQLLoginInfo.TabIndex = 4
        Me.lblSQLLoginInfo.Text = "2. Enter SQL server login information:"
        '
        'rbtnIntSec
        '
        Me.rbtnIntSec.AutoSize = True
        Me.rbtnIntSec.Checked = True
        Me.rbtnIntSec.Location = New System.Drawing.Point(50, 100)
        Me.rbtnIntSec.Name = "rbtnIntSec"
        Me.rbtnIntSec.Size = New System.Drawing.Size(183, 17)
        Me.rbtnIntSec.TabIndex = 5
        Me.rbtnIntSec.TabStop = True
        Me.rbtnIntSec.Text = "Use Windows Integrated Security"
        Me.rbtnIntSec.UseVisualStyleBackColor = True
        '
        'rbtnUserPassword
        '
        Me.rbtnUserPassword.AutoSize = True
        Me.rbtnUserPassword.Location = New System.Drawing.Point(50, 124)
        Me.rbtnUserPassword.Name = "rbtnUserPassword"
        Me.rbtnUserPassword.Size = New System.Drawing.Size(213, 17)
        Me.rbtnUserPassword.TabIndex = 6
        Me.rbtnUserPassword.Text = "Use a specific username and password:"
        Me.rbtnUserPassword.UseVisualStyleBackColor = True
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.Location = New System.Drawing.Point(73, 151)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(58, 13)
        Me.lblUsername.TabIndex = 7
        Me.lblUsername.Text = "Username:"
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(73, 175)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(56, 13)
        Me.lblPassword.TabIndex = 8
        Me.lblPassword.Text = "Password:"
        '
        'txtUser
        '
        Me.txtUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUser.Enabled = False
        Me.txtUser.Location = New System.Drawing.Point(137, 147)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(220, 20)
        Me.txtUser.TabIndex = 9
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.Enabled = False
        Me.txtPassword.Location = New System.Drawing.Point(137, 172)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(220, 20)
        Me.txtPassword.TabIndex = 10
        '
        'lblDatabase
        '
        Me.lblDatabase.AutoSize = True
        Me.lblDatabase.Location = New System.Drawing.Point(32, 227)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.Size = New System.Drawing.Size(221, 13)
        Me.lblDatabase.TabIndex = 11
        Me.lblDatabase.Text = "3. Select or enter the database on the server:"
        '
        'cboDatabase
        '
        Me.cboDatabase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDatabase.FormattingEnabled = True
        Me.cboDatabase.Location = New System.Drawing.Point(51, 243)
        Me.cboDatabase.Name = "cboDatabase"
        Me.cboDatabase.Size = New System.Drawing.Size(306, 21)
        Me.cboDatabase.TabIndex = 12
        '
        'btnTestConn
        '
        Me.btnTestConn.Location = New System.Drawing.Point(50, 270)
        Me.btnTestConn.Name = "btnTestConn"
        Me.btnTestConn.Size = New System.Drawing.Size(119, 23)
        Me.btnTestConn.TabIndex = 13
        Me.btnTestConn.Text = "Test Connection"
        Me.btnTestConn.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(282, 270)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(201, 270)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 15
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'chkboxSavePW
        '
        Me.chkboxSavePW.AutoSize = True
        Me.chkboxSavePW.Enabled = False
        Me.chkboxSavePW.Location = New System.Drawing.Point(137, 198)
        Me.chkboxSavePW.Name = "chkboxSavePW"
        Me.chkboxSavePW.Size = New System.Drawing.Size(100, 17)
        Me.chkboxSavePW.TabIndex = 16
        Me.chkboxSavePW.Text = "Save Password"
        Me.chkboxSavePW.UseVisualStyleBackColor = True
        '
        'chkboxShowPW
        '
        Me.chkboxShowPW.AutoSize = True
        Me.chkboxShowPW.Location = New System.Drawing.Point(243, 198)
        Me.chkboxShowPW.Name = "chkboxShowPW"
        Me.chkboxShowPW.Size = New System.Drawing.Size(102, 17)
        Me.chkboxShowPW.TabIndex = 17
        Me.chkboxShowPW.Text = "Show Password"
        Me.chkboxShowPW.UseVisualStyleBackColor = True
        '
        'frmConnStringBlder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(369, 304)
        Me.Controls.Add(Me.chkboxShowPW)
        Me.Controls.Add(Me.chkboxSavePW)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnTestConn)
        Me.Controls.Add(Me.cboDatabase)
        Me.Controls.Add(Me.lblDatabase)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.lblUsername)
        Me.Controls.Add(Me.rbtnUserPassword)
        Me.Controls.Add(Me.rbtnIntSec)
        Me.Controls.Add(Me.lblSQLLoginInfo)
        Me.Controls.Add(Me.lblSpecifySQLData)
        Me.Controls.Add(Me.btnRefreshServerNames)
        Me.Controls.Add(Me.lblDataSource)
        Me.Controls.Add(Me.cboServerName)
        Me.Name = "frmConnStringBlder"
        Me.Text = "SQL Connection String Builder"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboServerName As System.Windows.Forms.ComboBox
    Friend WithEvents lblDataSource As System.Windows.Forms.Label
    Friend WithEvents btnRefreshServerNames As System.Windows.Forms.Button
    Friend WithEvents lblSpecifySQLData As System.Windows.Forms.Label
    Friend WithEvents lblSQLLoginInfo As System.Windows.Forms.Label
    Friend WithEvents rbtnIntSec As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnUserPassword As System.Windows.Forms.RadioButton
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents cboDatabase As System.Windows.Forms.ComboBox
    Friend WithEvents btnTestConn As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkboxSavePW As System.Windows.Forms.CheckBox
    Friend WithEvents chkboxShowPW As System.Windows.Forms.CheckBox
End Class
