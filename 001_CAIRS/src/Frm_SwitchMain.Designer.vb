Partial Class Frm_SwitchMain
    Inherits FrmGenericEditMain

    Public Sub InitializeComponent()
        'Required by the Windows Form Designer
        Me.SuspendLayout()
        '
        'Frm_SwitchMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(968, 654)
        Me.Name = "Frm_SwitchMain"
        Me.ResumeLayout(False)

    End Sub

End Class
