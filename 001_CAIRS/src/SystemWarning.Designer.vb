<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SystemWarning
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SystemWarning))
        Me.ulWarningMessage = New Infragistics.Win.Misc.UltraLabel()
        Me.ubAccept = New Infragistics.Win.Misc.UltraButton()
        Me.ubCancel = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraPictureBox1 = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.lblNeverShowThisAgain = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ulWarningMessage
        '
        Me.ulWarningMessage.Location = New System.Drawing.Point(46, 185)
        Me.ulWarningMessage.Name = "ulWarningMessage"
        Me.ulWarningMessage.Size = New System.Drawing.Size(439, 285)
        Me.ulWarningMessage.TabIndex = 1
        Me.ulWarningMessage.Text = "msg"
        Me.ulWarningMessage.TextRenderingMode = Infragistics.Win.TextRenderingMode.GDIPlus
        '
        'ubAccept
        '
        Me.ubAccept.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ubAccept.Location = New System.Drawing.Point(45, 476)
        Me.ubAccept.Name = "ubAccept"
        Me.ubAccept.Size = New System.Drawing.Size(75, 23)
        Me.ubAccept.TabIndex = 2
        Me.ubAccept.Text = "Accept"
        '
        'ubCancel
        '
        Me.ubCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ubCancel.Location = New System.Drawing.Point(409, 476)
        Me.ubCancel.Name = "ubCancel"
        Me.ubCancel.Size = New System.Drawing.Size(75, 23)
        Me.ubCancel.TabIndex = 3
        Me.ubCancel.Text = "Cancel"
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel2.Location = New System.Drawing.Point(132, 153)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(254, 26)
        Me.UltraLabel2.TabIndex = 4
        Me.UltraLabel2.Text = "U.S. Department of Defense"
        '
        'UltraPictureBox1
        '
        Me.UltraPictureBox1.AutoSize = True
        Me.UltraPictureBox1.BorderShadowColor = System.Drawing.Color.Empty
        Me.UltraPictureBox1.Image = CType(resources.GetObject("UltraPictureBox1.Image"), Object)
        Me.UltraPictureBox1.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.UltraPictureBox1.Location = New System.Drawing.Point(193, 12)
        Me.UltraPictureBox1.Name = "UltraPictureBox1"
        Me.UltraPictureBox1.Size = New System.Drawing.Size(135, 135)
        Me.UltraPictureBox1.TabIndex = 5
        '
        'lblNeverShowThisAgain
        '
        Me.lblNeverShowThisAgain.Location = New System.Drawing.Point(507, 453)
        Me.lblNeverShowThisAgain.Name = "lblNeverShowThisAgain"
        Me.lblNeverShowThisAgain.Size = New System.Drawing.Size(22, 22)
        Me.lblNeverShowThisAgain.TabIndex = 6
        '
        'SystemWarning
        '
        Me.AcceptButton = Me.ubAccept
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(529, 511)
        Me.Controls.Add(Me.lblNeverShowThisAgain)
        Me.Controls.Add(Me.UltraPictureBox1)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.ubCancel)
        Me.Controls.Add(Me.ubAccept)
        Me.Controls.Add(Me.ulWarningMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "SystemWarning"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SystemWarning"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ulWarningMessage As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ubAccept As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ubCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraPictureBox1 As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents lblNeverShowThisAgain As System.Windows.Forms.Label
End Class
