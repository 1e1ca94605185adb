<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmUploadProgress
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
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.btnCancelUpload = New System.Windows.Forms.Button()
        Me.btnPauseUpload = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblProgress
        '
        Me.lblProgress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgress.Location = New System.Drawing.Point(12, 9)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(227, 42)
        Me.lblProgress.TabIndex = 0
        '
        'btnCancelUpload
        '
        Me.btnCancelUpload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelUpload.Location = New System.Drawing.Point(133, 54)
        Me.btnCancelUpload.Name = "btnCancelUpload"
        Me.btnCancelUpload.Size = New System.Drawing.Size(106, 23)
        Me.btnCancelUpload.TabIndex = 1
        Me.btnCancelUpload.Text = "Cancel Upload"
        Me.btnCancelUpload.UseVisualStyleBackColor = True
        '
        'btnPauseUpload
        '
        Me.btnPauseUpload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPauseUpload.Location = New System.Drawing.Point(12, 54)
        Me.btnPauseUpload.Name = "btnPauseUpload"
        Me.btnPauseUpload.Size = New System.Drawing.Size(106, 23)
        Me.btnPauseUpload.TabIndex = 2
        Me.btnPauseUpload.Text = "Pause Upload"
        Me.btnPauseUpload.UseVisualStyleBackColor = True
        '
        'FrmUploadProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(251, 86)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnPauseUpload)
        Me.Controls.Add(Me.btnCancelUpload)
        Me.Controls.Add(Me.lblProgress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmUploadProgress"
        Me.Text = "Upload Status"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents btnCancelUpload As System.Windows.Forms.Button
    Friend WithEvents btnPauseUpload As System.Windows.Forms.Button
End Class
