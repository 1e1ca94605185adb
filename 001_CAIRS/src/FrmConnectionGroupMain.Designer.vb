<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConnectionGroupMain
    Inherits FrmGenericEditMain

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConnectionGroupMain))
        SuspendLayout()
        AutoScaleDimensions = New Drawing.SizeF(6.0!, 13.0!)
        ClientSize = New Drawing.Size(898, 591)
        Icon = CType(resources.GetObject("$this.Icon"), Drawing.Icon)
        Name = "Frm_SettingsConnectionGroupMain"
        ResumeLayout(False)

    End Sub

End Class
