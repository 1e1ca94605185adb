<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmNotifySettings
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
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.UltraExplorerBar1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelNotify = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ChkBoxNotifyTroubleMe = New System.Windows.Forms.CheckBox()
        Me.ChkBoxNotifyOrderWc = New System.Windows.Forms.CheckBox()
        Me.ChkBoxNotifyTroubleWc = New System.Windows.Forms.CheckBox()
        Me.ChkBoxNotifyOrderMe = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PanelEmail = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ChkBoxEmailTroubleMe = New System.Windows.Forms.CheckBox()
        Me.ChkBoxEmailOrderWc = New System.Windows.Forms.CheckBox()
        Me.ChkBoxEmailTroubleWc = New System.Windows.Forms.CheckBox()
        Me.ChkBoxEmailOrderMe = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelSound = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ChkBoxSoundTroubleMe = New System.Windows.Forms.CheckBox()
        Me.ChkBoxSoundOrderWc = New System.Windows.Forms.CheckBox()
        Me.ChkBoxSoundTroubleWc = New System.Windows.Forms.CheckBox()
        Me.ChkBoxSoundOrderMe = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonApply = New System.Windows.Forms.Button()
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.PanelNotify.SuspendLayout()
        Me.PanelEmail.SuspendLayout()
        Me.PanelSound.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraExplorerBar1
        '
        UltraExplorerBarItem1.Key = "EmailSettings"
        Appearance1.Image = My.Resources.Images.Email_Setting_32
        UltraExplorerBarItem1.Settings.AppearancesLarge.Appearance = Appearance1
        UltraExplorerBarItem1.Text = "Email Settings"
        UltraExplorerBarItem2.Key = "NotificationSettings"
        Appearance2.Image = My.Resources.Images.Notification_Setting_32
        UltraExplorerBarItem2.Settings.AppearancesLarge.Appearance = Appearance2
        UltraExplorerBarItem2.Settings.Enabled = Infragistics.Win.DefaultableBoolean.[False]
        UltraExplorerBarItem2.Tag = "S"
        UltraExplorerBarItem2.Text = "Notifcation Settings"
        UltraExplorerBarItem3.Key = "SoundsSettings"
        Appearance3.Image = My.Resources.Images.Sound_Setting_32
        UltraExplorerBarItem3.Settings.AppearancesLarge.Appearance = Appearance3
        UltraExplorerBarItem3.Settings.Enabled = Infragistics.Win.DefaultableBoolean.[False]
        UltraExplorerBarItem3.Text = "Sounds"
        UltraExplorerBarGroup1.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem1, UltraExplorerBarItem2, UltraExplorerBarItem3})
        UltraExplorerBarGroup1.Text = "Notifications"
        Me.UltraExplorerBar1.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1})
        Me.UltraExplorerBar1.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.LargeImagesWithText
        Me.UltraExplorerBar1.Location = New System.Drawing.Point(12, 12)
        Me.UltraExplorerBar1.Name = "UltraExplorerBar1"
        Me.UltraExplorerBar1.Size = New System.Drawing.Size(214, 398)
        Me.UltraExplorerBar1.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.Listbar
        Me.UltraExplorerBar1.TabIndex = 0
        Me.UltraExplorerBar1.Tag = My.Resources.Messages.DPNRRegionCaptionAddNewBox
        Me.UltraExplorerBar1.ViewStyle = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarViewStyle.Office2007
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PanelNotify)
        Me.Panel1.Controls.Add(Me.PanelEmail)
        Me.Panel1.Controls.Add(Me.PanelSound)
        Me.Panel1.Location = New System.Drawing.Point(232, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(275, 398)
        Me.Panel1.TabIndex = 1
        '
        'PanelNotify
        '
        Me.PanelNotify.Controls.Add(Me.Label13)
        Me.PanelNotify.Controls.Add(Me.ChkBoxNotifyTroubleMe)
        Me.PanelNotify.Controls.Add(Me.ChkBoxNotifyOrderWc)
        Me.PanelNotify.Controls.Add(Me.ChkBoxNotifyTroubleWc)
        Me.PanelNotify.Controls.Add(Me.ChkBoxNotifyOrderMe)
        Me.PanelNotify.Controls.Add(Me.Label14)
        Me.PanelNotify.Location = New System.Drawing.Point(21, 21)
        Me.PanelNotify.Name = "PanelNotify"
        Me.PanelNotify.Size = New System.Drawing.Size(236, 186)
        Me.PanelNotify.TabIndex = 3
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(4, 6)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(205, 13)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Send me a notification when a order..."
        '
        'ChkBoxNotifyTroubleMe
        '
        Me.ChkBoxNotifyTroubleMe.AutoSize = True
        Me.ChkBoxNotifyTroubleMe.Checked = True
        Me.ChkBoxNotifyTroubleMe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBoxNotifyTroubleMe.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBoxNotifyTroubleMe.Location = New System.Drawing.Point(22, 144)
        Me.ChkBoxNotifyTroubleMe.Name = "ChkBoxNotifyTroubleMe"
        Me.ChkBoxNotifyTroubleMe.Size = New System.Drawing.Size(115, 17)
        Me.ChkBoxNotifyTroubleMe.TabIndex = 17
        Me.ChkBoxNotifyTroubleMe.Text = "is assigned to me"
        Me.ChkBoxNotifyTroubleMe.UseVisualStyleBackColor = True
        '
        'ChkBoxNotifyOrderWc
        '
        Me.ChkBoxNotifyOrderWc.AutoSize = True
        Me.ChkBoxNotifyOrderWc.Checked = True
        Me.ChkBoxNotifyOrderWc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBoxNotifyOrderWc.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBoxNotifyOrderWc.Location = New System.Drawing.Point(22, 32)
        Me.ChkBoxNotifyOrderWc.Name = "ChkBoxNotifyOrderWc"
        Me.ChkBoxNotifyOrderWc.Size = New System.Drawing.Size(163, 17)
        Me.ChkBoxNotifyOrderWc.TabIndex = 13
        Me.ChkBoxNotifyOrderWc.Text = "is sent to my Work Centers"
        Me.ChkBoxNotifyOrderWc.UseVisualStyleBackColor = True
        '
        'ChkBoxNotifyTroubleWc
        '
        Me.ChkBoxNotifyTroubleWc.AutoSize = True
        Me.ChkBoxNotifyTroubleWc.Checked = True
        Me.ChkBoxNotifyTroubleWc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBoxNotifyTroubleWc.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBoxNotifyTroubleWc.Location = New System.Drawing.Point(22, 124)
        Me.ChkBoxNotifyTroubleWc.Name = "ChkBoxNotifyTroubleWc"
        Me.ChkBoxNotifyTroubleWc.Size = New System.Drawing.Size(163, 17)
        Me.ChkBoxNotifyTroubleWc.TabIndex = 16
        Me.ChkBoxNotifyTroubleWc.Text = "is sent to my Work Centers"
        Me.ChkBoxNotifyTroubleWc.UseVisualStyleBackColor = True
        '
        'ChkBoxNotifyOrderMe
        '
        Me.ChkBoxNotifyOrderMe.AutoSize = True
        Me.ChkBoxNotifyOrderMe.Checked = True
        Me.ChkBoxNotifyOrderMe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBoxNotifyOrderMe.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBoxNotifyOrderMe.Location = New System.Drawing.Point(22, 52)
        Me.ChkBoxNotifyOrderMe.Name = "ChkBoxNotifyOrderMe"
        Me.ChkBoxNotifyOrderMe.Size = New System.Drawing.Size(115, 17)
        Me.ChkBoxNotifyOrderMe.TabIndex = 14
        Me.ChkBoxNotifyOrderMe.Text = "is assigned to me"
        Me.ChkBoxNotifyOrderMe.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(4, 98)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(217, 13)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "Send me a notification when a Trouble..."
        '
        'PanelEmail
        '
        Me.PanelEmail.Controls.Add(Me.Label3)
        Me.PanelEmail.Controls.Add(Me.ChkBoxEmailTroubleMe)
        Me.PanelEmail.Controls.Add(Me.ChkBoxEmailOrderWc)
        Me.PanelEmail.Controls.Add(Me.ChkBoxEmailTroubleWc)
        Me.PanelEmail.Controls.Add(Me.ChkBoxEmailOrderMe)
        Me.PanelEmail.Controls.Add(Me.Label4)
        Me.PanelEmail.Location = New System.Drawing.Point(21, 21)
        Me.PanelEmail.Name = "PanelEmail"
        Me.PanelEmail.Size = New System.Drawing.Size(236, 186)
        Me.PanelEmail.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(180, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Send me an email when a order..."
        '
        'ChkBoxEmailTroubleMe
        '
        Me.ChkBoxEmailTroubleMe.AutoSize = True
        Me.ChkBoxEmailTroubleMe.Checked = True
        Me.ChkBoxEmailTroubleMe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBoxEmailTroubleMe.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBoxEmailTroubleMe.Location = New System.Drawing.Point(22, 144)
        Me.ChkBoxEmailTroubleMe.Name = "ChkBoxEmailTroubleMe"
        Me.ChkBoxEmailTroubleMe.Size = New System.Drawing.Size(115, 17)
        Me.ChkBoxEmailTroubleMe.TabIndex = 17
        Me.ChkBoxEmailTroubleMe.Text = "is assigned to me"
        Me.ChkBoxEmailTroubleMe.UseVisualStyleBackColor = True
        '
        'ChkBoxEmailOrderWc
        '
        Me.ChkBoxEmailOrderWc.AutoSize = True
        Me.ChkBoxEmailOrderWc.Checked = True
        Me.ChkBoxEmailOrderWc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBoxEmailOrderWc.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBoxEmailOrderWc.Location = New System.Drawing.Point(22, 32)
        Me.ChkBoxEmailOrderWc.Name = "ChkBoxEmailOrderWc"
        Me.ChkBoxEmailOrderWc.Size = New System.Drawing.Size(163, 17)
        Me.ChkBoxEmailOrderWc.TabIndex = 13
        Me.ChkBoxEmailOrderWc.Text = "is sent to my Work Centers"
        Me.ChkBoxEmailOrderWc.UseVisualStyleBackColor = True
        '
        'ChkBoxEmailTroubleWc
        '
        Me.ChkBoxEmailTroubleWc.AutoSize = True
        Me.ChkBoxEmailTroubleWc.Checked = True
        Me.ChkBoxEmailTroubleWc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBoxEmailTroubleWc.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBoxEmailTroubleWc.Location = New System.Drawing.Point(22, 124)
        Me.ChkBoxEmailTroubleWc.Name = "ChkBoxEmailTroubleWc"
        Me.ChkBoxEmailTroubleWc.Size = New System.Drawing.Size(163, 17)
        Me.ChkBoxEmailTroubleWc.TabIndex = 16
        Me.ChkBoxEmailTroubleWc.Text = "is sent to my Work Centers"
        Me.ChkBoxEmailTroubleWc.UseVisualStyleBackColor = True
        '
        'ChkBoxEmailOrderMe
        '
        Me.ChkBoxEmailOrderMe.AutoSize = True
        Me.ChkBoxEmailOrderMe.Checked = True
        Me.ChkBoxEmailOrderMe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBoxEmailOrderMe.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBoxEmailOrderMe.Location = New System.Drawing.Point(22, 52)
        Me.ChkBoxEmailOrderMe.Name = "ChkBoxEmailOrderMe"
        Me.ChkBoxEmailOrderMe.Size = New System.Drawing.Size(115, 17)
        Me.ChkBoxEmailOrderMe.TabIndex = 14
        Me.ChkBoxEmailOrderMe.Text = "is assigned to me"
        Me.ChkBoxEmailOrderMe.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(192, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Send me an email when a Trouble..."
        '
        'PanelSound
        '
        Me.PanelSound.Controls.Add(Me.Label5)
        Me.PanelSound.Controls.Add(Me.ChkBoxSoundTroubleMe)
        Me.PanelSound.Controls.Add(Me.ChkBoxSoundOrderWc)
        Me.PanelSound.Controls.Add(Me.ChkBoxSoundTroubleWc)
        Me.PanelSound.Controls.Add(Me.ChkBoxSoundOrderMe)
        Me.PanelSound.Controls.Add(Me.Label12)
        Me.PanelSound.Location = New System.Drawing.Point(21, 21)
        Me.PanelSound.Name = "PanelSound"
        Me.PanelSound.Size = New System.Drawing.Size(236, 186)
        Me.PanelSound.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(178, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Send me a sound when a order..."
        '
        'ChkBoxSoundTroubleMe
        '
        Me.ChkBoxSoundTroubleMe.AutoSize = True
        Me.ChkBoxSoundTroubleMe.Checked = True
        Me.ChkBoxSoundTroubleMe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBoxSoundTroubleMe.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBoxSoundTroubleMe.Location = New System.Drawing.Point(22, 144)
        Me.ChkBoxSoundTroubleMe.Name = "ChkBoxSoundTroubleMe"
        Me.ChkBoxSoundTroubleMe.Size = New System.Drawing.Size(115, 17)
        Me.ChkBoxSoundTroubleMe.TabIndex = 17
        Me.ChkBoxSoundTroubleMe.Text = "is assigned to me"
        Me.ChkBoxSoundTroubleMe.UseVisualStyleBackColor = True
        '
        'ChkBoxSoundOrderWc
        '
        Me.ChkBoxSoundOrderWc.AutoSize = True
        Me.ChkBoxSoundOrderWc.Checked = True
        Me.ChkBoxSoundOrderWc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBoxSoundOrderWc.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBoxSoundOrderWc.Location = New System.Drawing.Point(22, 32)
        Me.ChkBoxSoundOrderWc.Name = "ChkBoxSoundOrderWc"
        Me.ChkBoxSoundOrderWc.Size = New System.Drawing.Size(163, 17)
        Me.ChkBoxSoundOrderWc.TabIndex = 13
        Me.ChkBoxSoundOrderWc.Text = "is sent to my Work Centers"
        Me.ChkBoxSoundOrderWc.UseVisualStyleBackColor = True
        '
        'ChkBoxSoundTroubleWc
        '
        Me.ChkBoxSoundTroubleWc.AutoSize = True
        Me.ChkBoxSoundTroubleWc.Checked = True
        Me.ChkBoxSoundTroubleWc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBoxSoundTroubleWc.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBoxSoundTroubleWc.Location = New System.Drawing.Point(22, 124)
        Me.ChkBoxSoundTroubleWc.Name = "ChkBoxSoundTroubleWc"
        Me.ChkBoxSoundTroubleWc.Size = New System.Drawing.Size(163, 17)
        Me.ChkBoxSoundTroubleWc.TabIndex = 16
        Me.ChkBoxSoundTroubleWc.Text = "is sent to my Work Centers"
        Me.ChkBoxSoundTroubleWc.UseVisualStyleBackColor = True
        '
        'ChkBoxSoundOrderMe
        '
        Me.ChkBoxSoundOrderMe.AutoSize = True
        Me.ChkBoxSoundOrderMe.Checked = True
        Me.ChkBoxSoundOrderMe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBoxSoundOrderMe.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBoxSoundOrderMe.Location = New System.Drawing.Point(22, 52)
        Me.ChkBoxSoundOrderMe.Name = "ChkBoxSoundOrderMe"
        Me.ChkBoxSoundOrderMe.Size = New System.Drawing.Size(115, 17)
        Me.ChkBoxSoundOrderMe.TabIndex = 14
        Me.ChkBoxSoundOrderMe.Text = "is assigned to me"
        Me.ChkBoxSoundOrderMe.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(4, 98)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(190, 13)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Send me a sound when a Trouble..."
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(270, 416)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 4
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(351, 416)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 5
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonApply
        '
        Me.ButtonApply.Location = New System.Drawing.Point(432, 416)
        Me.ButtonApply.Name = "ButtonApply"
        Me.ButtonApply.Size = New System.Drawing.Size(75, 23)
        Me.ButtonApply.TabIndex = 6
        Me.ButtonApply.Text = "Apply"
        Me.ButtonApply.UseVisualStyleBackColor = True
        '
        'FrmNotifySettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(511, 444)
        Me.Controls.Add(Me.ButtonApply)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.UltraExplorerBar1)
        Me.Name = "FrmNotifySettings"
        Me.Text = "Notification Options"
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.PanelNotify.ResumeLayout(False)
        Me.PanelNotify.PerformLayout()
        Me.PanelEmail.ResumeLayout(False)
        Me.PanelEmail.PerformLayout()
        Me.PanelSound.ResumeLayout(False)
        Me.PanelSound.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraExplorerBar1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelEmail As System.Windows.Forms.Panel
    Friend WithEvents ChkBoxEmailTroubleMe As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBoxEmailOrderWc As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBoxEmailTroubleWc As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBoxEmailOrderMe As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PanelSound As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ChkBoxSoundTroubleMe As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBoxSoundOrderWc As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBoxSoundTroubleWc As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBoxSoundOrderMe As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PanelNotify As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ChkBoxNotifyTroubleMe As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBoxNotifyOrderWc As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBoxNotifyTroubleWc As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBoxNotifyOrderMe As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButtonApply As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
End Class
