<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSpdDialGroupMemberList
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
        Me.SpeedDialMemberDisplay1 = New SpeedDialMemberDisplay()
        Me.SuspendLayout()
        '
        'SpeedDialMemberDisplay1
        '
        Me.SpeedDialMemberDisplay1.AutoSize = True
        Me.SpeedDialMemberDisplay1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpeedDialMemberDisplay1.Location = New System.Drawing.Point(0, 0)
        Me.SpeedDialMemberDisplay1.Name = "SpeedDialMemberDisplay1"
        Me.SpeedDialMemberDisplay1.Size = New System.Drawing.Size(649, 364)
        Me.SpeedDialMemberDisplay1.TabIndex = 0
        '
        'FrmSpdDialGroupMemberList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(649, 364)
        Me.Controls.Add(Me.SpeedDialMemberDisplay1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmSpdDialGroupMemberList"
        Me.Text = "Speed Dial Group Members"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SpeedDialMemberDisplay1 As SpeedDialMemberDisplay
End Class
