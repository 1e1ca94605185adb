<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSwitchDataSync
    Inherits FrmGenericListDetails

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
        Me.stbFormStatus = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.SuspendLayout()
        '
        'stbFormStatus
        '
        Me.stbFormStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.stbFormStatus.Name = "stbFormStatus"
        Me.stbFormStatus.Size = New System.Drawing.Size(800, 23)
        Me.stbFormStatus.TabIndex = 2
        '
        'FrmSwitchDataSync
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.stbFormStatus)
        Me.Name = "FrmSwitchDataSync"
        Me.Text = "Data Sync Center"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents stbFormStatus As Infragistics.Win.UltraWinStatusBar.UltraStatusBar

End Class
