<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmImportPorts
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
        Me.ImportPortsFromSwitchControl1 = New CAIRS.ImportPortsFromSwitchControl
        Me.SuspendLayout()
        '
        'ImportPortsFromSwitchControl1
        '
        Me.ImportPortsFromSwitchControl1.Location = New System.Drawing.Point(12, 12)
        Me.ImportPortsFromSwitchControl1.Name = "ImportPortsFromSwitchControl1"
        Me.ImportPortsFromSwitchControl1.Size = New System.Drawing.Size(485, 119)
        Me.ImportPortsFromSwitchControl1.TabIndex = 0
        '
        'FrmImportPorts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(507, 292)
        Me.Controls.Add(Me.ImportPortsFromSwitchControl1)
        Me.Name = "FrmImportPorts"
        Me.Text = "FrmImportPorts"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImportPortsFromSwitchControl1 As CAIRS.ImportPortsFromSwitchControl
End Class
