<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NoteLabel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Me.RoundButton1 = New CAIRS.RoundButton(Me.components)
        Me.SuspendLayout()
        '
        'RoundButton1
        '
        Me.RoundButton1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RoundButton1.BackgroundImage = My.Resources.Images.delete_16
        Me.RoundButton1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.RoundButton1.Location = New System.Drawing.Point(152, -3)
        Me.RoundButton1.Name = "RoundButton1"
        Me.RoundButton1.Size = New System.Drawing.Size(75, 23)
        Me.RoundButton1.TabIndex = 1
        Me.RoundButton1.UseVisualStyleBackColor = True
        '
        'NoteLabel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Controls.Add(Me.RoundButton1)
        Me.Name = "NoteLabel"
        Me.Size = New System.Drawing.Size(175, 18)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RoundButton1 As CAIRS.RoundButton

End Class
