<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAlarmsMenu
    Inherits CAIRSMenuForm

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
        Me.BasicBrowserControl1 = New CAIRS.BasicBrowserControl()
        Me.SuspendLayout()
        '
        'BasicBrowserControl1
        '
        Me.BasicBrowserControl1.CurrentUrl = Nothing
        Me.BasicBrowserControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BasicBrowserControl1.HomeUrl = Nothing
        Me.BasicBrowserControl1.Location = New System.Drawing.Point(0, 0)
        Me.BasicBrowserControl1.Name = "BasicBrowserControl1"
        Me.BasicBrowserControl1.Size = New System.Drawing.Size(665, 466)
        Me.BasicBrowserControl1.TabIndex = 0
        '
        'FrmAlarmsMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(665, 466)
        Me.Controls.Add(Me.BasicBrowserControl1)
        Me.Name = "FrmAlarmsMenu"
        Me.Text = "FrmAlarms"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BasicBrowserControl1 As BasicBrowserControl
End Class
