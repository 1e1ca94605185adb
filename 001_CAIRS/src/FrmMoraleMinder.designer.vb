<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMoraleMinder
    Inherits CAIRS.CAIRSMenuForm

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
        Me.btnLaunch = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnLaunch
        '
        Me.btnLaunch.Location = New System.Drawing.Point(12, 12)
        Me.btnLaunch.Name = "btnLaunch"
        Me.btnLaunch.Size = New System.Drawing.Size(147, 23)
        Me.btnLaunch.TabIndex = 0
        Me.btnLaunch.Text = "Launch MoraleMinder"
        Me.btnLaunch.UseVisualStyleBackColor = True
        '
        'FrmMoraleMinder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 403)
        Me.Controls.Add(Me.btnLaunch)
        Me.Name = "FrmMoraleMinder"
        Me.Text = "MoraleMinder"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnLaunch As System.Windows.Forms.Button
End Class
