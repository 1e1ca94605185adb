<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm411TemplateDetails
    Inherits FrmGenericEditDetails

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
        Me.components = New System.ComponentModel.Container
        Me.amcSubFormDerived = New AddModifyDisplayControl
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Text = "Frm411TemplateDetails"
        Me.amcSubFormDerived.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcSubFormDerived.WorkOrderGUID = New System.Guid("00000000-0000-0000-0000-000000000000")
        Me.Controls.Add(Me.amcSubFormDerived)
        Me.Controls.SetChildIndex(Me.amcSubFormDerived, 0)
    End Sub
    Friend WithEvents amcSubFormDerived As AddModifyDisplayControl

End Class
