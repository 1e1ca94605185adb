<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDevicePools
    Inherits CAIRSDetailsFormBase

    'Windows Form Designer generated code

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub InitializeComponent()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.cntDevicePool = New Unique.CAIRS.WPF.Areas.Switch.CiscoDevicePool()
        Me.SuspendLayout()
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(595, 387)
        Me.ElementHost1.TabIndex = 21
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.cntDevicePool
        '
        'FrmDevicePools
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(595, 410)
        Me.Controls.Add(Me.ElementHost1)
        Me.Name = "FrmDevicePools"
        Me.Controls.SetChildIndex(Me.ElementHost1, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend cntDevicePool As Unique.CAIRS.WPF.Areas.Switch.CiscoDevicePool


End Class
