<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSwitchProgressNew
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
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.PictureBox_Progress = New System.Windows.Forms.PictureBox()
        Me.UltraLabel_Heading = New Infragistics.Win.Misc.UltraLabel()
        Me.Lbl_Status = New Infragistics.Win.Misc.UltraLabel()
        Me.Lbl_Notification = New Infragistics.Win.Misc.UltraLabel()
        Me.Panel_Progress = New System.Windows.Forms.Panel()
        CType(Me.PictureBox_Progress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Progress.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(327, 153)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'PictureBox_Progress
        '
        Me.PictureBox_Progress.Location = New System.Drawing.Point(10, 86)
        Me.PictureBox_Progress.Name = "PictureBox_Progress"
        Me.PictureBox_Progress.Size = New System.Drawing.Size(392, 61)
        Me.PictureBox_Progress.TabIndex = 3
        Me.PictureBox_Progress.TabStop = False
        '
        'UltraLabel_Heading
        '
        Appearance9.BackColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UltraLabel_Heading.Appearance = Appearance9
        Me.UltraLabel_Heading.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel_Heading.Location = New System.Drawing.Point(-13, 0)
        Me.UltraLabel_Heading.Name = "UltraLabel_Heading"
        Me.UltraLabel_Heading.Size = New System.Drawing.Size(450, 17)
        Me.UltraLabel_Heading.TabIndex = 4
        Me.UltraLabel_Heading.Text = "    Script Progress"
        '
        'Lbl_Status
        '
        Me.Lbl_Status.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Status.Location = New System.Drawing.Point(25, 26)
        Me.Lbl_Status.Name = "Lbl_Status"
        Me.Lbl_Status.Size = New System.Drawing.Size(377, 18)
        Me.Lbl_Status.TabIndex = 5
        Me.Lbl_Status.Text = "Status Message"
        '
        'Lbl_Notification
        '
        Me.Lbl_Notification.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Notification.Location = New System.Drawing.Point(41, 42)
        Me.Lbl_Notification.Name = "Lbl_Notification"
        Me.Lbl_Notification.Size = New System.Drawing.Size(361, 38)
        Me.Lbl_Notification.TabIndex = 6
        Me.Lbl_Notification.Text = " "
        '
        'Panel_Progress
        '
        Me.Panel_Progress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Progress.Controls.Add(Me.Lbl_Notification)
        Me.Panel_Progress.Controls.Add(Me.Lbl_Status)
        Me.Panel_Progress.Controls.Add(Me.UltraLabel_Heading)
        Me.Panel_Progress.Controls.Add(Me.PictureBox_Progress)
        Me.Panel_Progress.Controls.Add(Me.btnCancel)
        Me.Panel_Progress.Location = New System.Drawing.Point(1, 1)
        Me.Panel_Progress.Name = "Panel_Progress"
        Me.Panel_Progress.Size = New System.Drawing.Size(416, 187)
        Me.Panel_Progress.TabIndex = 7
        '
        'FrmSwitchProgressNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(418, 189)
        Me.Controls.Add(Me.Panel_Progress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.Name = "FrmSwitchProgressNew"
        Me.Text = "Status Window"
        CType(Me.PictureBox_Progress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Progress.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents PictureBox_Progress As System.Windows.Forms.PictureBox
    Friend WithEvents UltraLabel_Heading As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents Lbl_Status As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents Lbl_Notification As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents Panel_Progress As System.Windows.Forms.Panel
End Class
