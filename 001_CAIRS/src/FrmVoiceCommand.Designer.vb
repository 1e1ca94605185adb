<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVoiceCommand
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
        Me.components = New System.ComponentModel.Container()
        Me.chkEnableVoiceCommand = New System.Windows.Forms.CheckBox()
        Me.rdbWalkieTalkie = New System.Windows.Forms.RadioButton()
        Me.rdbHandsFree = New System.Windows.Forms.RadioButton()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.pnlVoiceSettingControls = New System.Windows.Forms.Panel()
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.chkTalkBack = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.pnlVoiceSettingControls.SuspendLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkEnableVoiceCommand
        '
        Me.chkEnableVoiceCommand.AutoSize = True
        Me.chkEnableVoiceCommand.BackColor = System.Drawing.Color.Transparent
        Me.chkEnableVoiceCommand.Checked = True
        Me.chkEnableVoiceCommand.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnableVoiceCommand.Location = New System.Drawing.Point(15, 10)
        Me.chkEnableVoiceCommand.Name = "chkEnableVoiceCommand"
        Me.chkEnableVoiceCommand.Size = New System.Drawing.Size(144, 17)
        Me.chkEnableVoiceCommand.TabIndex = 0
        Me.chkEnableVoiceCommand.Text = "Enable Voice Commands"
        Me.ToolTip1.SetToolTip(Me.chkEnableVoiceCommand, "Voice Commands allows you to control Cairs.net by speaking commands." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Cairs.net " & _
        "does not record, store or transmit any audio.")
        Me.chkEnableVoiceCommand.UseVisualStyleBackColor = False
        '
        'rdbWalkieTalkie
        '
        Me.rdbWalkieTalkie.AutoSize = True
        Me.rdbWalkieTalkie.BackColor = System.Drawing.Color.Transparent
        Me.rdbWalkieTalkie.Checked = True
        Me.rdbWalkieTalkie.Location = New System.Drawing.Point(5, 22)
        Me.rdbWalkieTalkie.Name = "rdbWalkieTalkie"
        Me.rdbWalkieTalkie.Size = New System.Drawing.Size(186, 17)
        Me.rdbWalkieTalkie.TabIndex = 2
        Me.rdbWalkieTalkie.TabStop = True
        Me.rdbWalkieTalkie.Text = "Walkie Talkie (press and hold Ctrl)"
        Me.ToolTip1.SetToolTip(Me.rdbWalkieTalkie, "Press and hold Ctrl key to speak the voice commands. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This option is less" & _
        " error prone.")
        Me.rdbWalkieTalkie.UseVisualStyleBackColor = False
        '
        'rdbHandsFree
        '
        Me.rdbHandsFree.AutoSize = True
        Me.rdbHandsFree.BackColor = System.Drawing.Color.Transparent
        Me.rdbHandsFree.Location = New System.Drawing.Point(5, 45)
        Me.rdbHandsFree.Name = "rdbHandsFree"
        Me.rdbHandsFree.Size = New System.Drawing.Size(74, 17)
        Me.rdbHandsFree.TabIndex = 3
        Me.rdbHandsFree.TabStop = True
        Me.rdbHandsFree.Text = "Handsfree"
        Me.ToolTip1.SetToolTip(Me.rdbHandsFree, "Always listen for the voice commands." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This option is more error prone.")
        Me.rdbHandsFree.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(75, 138)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(75, 23)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'pnlVoiceSettingControls
        '
        Me.pnlVoiceSettingControls.BackColor = System.Drawing.Color.Transparent
        Me.pnlVoiceSettingControls.Controls.Add(Me.UltraGroupBox2)
        Me.pnlVoiceSettingControls.Controls.Add(Me.chkTalkBack)
        Me.pnlVoiceSettingControls.Location = New System.Drawing.Point(16, 33)
        Me.pnlVoiceSettingControls.Name = "pnlVoiceSettingControls"
        Me.pnlVoiceSettingControls.Size = New System.Drawing.Size(213, 105)
        Me.pnlVoiceSettingControls.TabIndex = 5
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2003Ribbon
        Me.UltraGroupBox2.Controls.Add(Me.rdbHandsFree)
        Me.UltraGroupBox2.Controls.Add(Me.rdbWalkieTalkie)
        Me.UltraGroupBox2.Location = New System.Drawing.Point(9, 28)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(201, 71)
        Me.UltraGroupBox2.TabIndex = 6
        Me.UltraGroupBox2.Text = "Voice Command Mode"
        Me.UltraGroupBox2.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'chkTalkBack
        '
        Me.chkTalkBack.AutoSize = True
        Me.chkTalkBack.Checked = True
        Me.chkTalkBack.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTalkBack.Location = New System.Drawing.Point(9, 5)
        Me.chkTalkBack.Name = "chkTalkBack"
        Me.chkTalkBack.Size = New System.Drawing.Size(75, 17)
        Me.chkTalkBack.TabIndex = 7
        Me.chkTalkBack.Text = "Talk Back"
        Me.ToolTip1.SetToolTip(Me.chkTalkBack, "Enable or disable audible feedback when a voice command is processed.")
        Me.chkTalkBack.UseVisualStyleBackColor = True
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2003Ribbon
        Me.UltraGroupBox1.Controls.Add(Me.pnlVoiceSettingControls)
        Me.UltraGroupBox1.Controls.Add(Me.chkEnableVoiceCommand)
        Me.UltraGroupBox1.Controls.Add(Me.btnHelp)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(233, 166)
        Me.UltraGroupBox1.TabIndex = 6
        Me.UltraGroupBox1.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'FrmVoiceCommand
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(233, 166)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmVoiceCommand"
        Me.Text = "Voice Commands"
        Me.pnlVoiceSettingControls.ResumeLayout(False)
        Me.pnlVoiceSettingControls.PerformLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        Me.UltraGroupBox2.PerformLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkEnableVoiceCommand As System.Windows.Forms.CheckBox
    Friend WithEvents rdbWalkieTalkie As System.Windows.Forms.RadioButton
    Friend WithEvents rdbHandsFree As System.Windows.Forms.RadioButton
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents pnlVoiceSettingControls As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkTalkBack As System.Windows.Forms.CheckBox
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
End Class
