<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm411TemplateColumnMapDetail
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
        grdColumnMapping = New GridControl()
        Me.SuspendLayout()
        '
        'grdColumnMapping
        '
        grdColumnMapping.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        grdColumnMapping.Dock = System.Windows.Forms.DockStyle.Fill
        grdColumnMapping.Location = New System.Drawing.Point(0, 0)
        grdColumnMapping.Name = "grdColumnMapping"
        grdColumnMapping.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        grdColumnMapping.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        grdColumnMapping.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        grdColumnMapping.Size = New System.Drawing.Size(642, 430)
        grdColumnMapping.TabIndex = 21
        '
        'Frm411TemplateColumnMapDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(642, 453)
        Me.Controls.Add(grdColumnMapping)
        Me.Name = "Frm_911TemplateColumnMapDetail"
        Me.Text = "Frm_911TemplateColumnMapDetail"
        Me.Controls.SetChildIndex(grdColumnMapping, 0)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents grdColumnMapping As GridControl
End Class
