<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportPortsFromSwitchControl
    Inherits System.Windows.Forms.UserControl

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSwitch = New System.Windows.Forms.Label()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblSwitch
        '
        Me.lblSwitch.Location = New System.Drawing.Point(3, 8)
        Me.lblSwitch.Name = "lblSwitch"
        Me.lblSwitch.Size = New System.Drawing.Size(380, 34)
        Me.lblSwitch.TabIndex = 0
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(389, 8)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(90, 25)
        Me.btnImport.TabIndex = 1
        Me.btnImport.Text = "Import Ports"
        '
        'lblResult
        '
        Me.lblResult.Location = New System.Drawing.Point(3, 50)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(476, 60)
        Me.lblResult.TabIndex = 2
        '
        'ImportPortsFromSwitchControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblSwitch)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.lblResult)
        Me.Name = "ImportPortsFromSwitchControl"
        Me.Size = New System.Drawing.Size(485, 119)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblSwitch As System.Windows.Forms.Label
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents lblResult As System.Windows.Forms.Label
End Class
