<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_ComponentRemove
    Inherits CAIRSMainFormBase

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
        Me.grdObjectList = New CAIRS.GridControl
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnDropComponent = New System.Windows.Forms.ToolStripButton
        Me.lblComponentAction = New System.Windows.Forms.ToolStripLabel
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdObjectList
        '
        Me.grdObjectList.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdObjectList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdObjectList.Location = New System.Drawing.Point(0, 25)
        Me.grdObjectList.Name = "grdObjectList"
        Me.grdObjectList.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdObjectList.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdObjectList.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdObjectList.Size = New System.Drawing.Size(696, 353)
        Me.grdObjectList.TabIndex = 22
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDropComponent, Me.lblComponentAction})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(696, 25)
        Me.ToolStrip1.TabIndex = 23
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnDropComponent
        '
        Me.btnDropComponent.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDropComponent.Image = My.Resources.Images.Delete
        Me.btnDropComponent.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDropComponent.Name = "btnDropComponent"
        Me.btnDropComponent.Size = New System.Drawing.Size(167, 22)
        Me.btnDropComponent.Text = "Drop Selected Component"
        '
        'lblComponentAction
        '
        Me.lblComponentAction.Name = "lblComponentAction"
        Me.lblComponentAction.Size = New System.Drawing.Size(100, 22)
        Me.lblComponentAction.Text = "Drop Component"
        '
        'frm_ComponentRemove
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(696, 378)
        Me.Controls.Add(Me.grdObjectList)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frm_ComponentRemove"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Please select a component to remove"
        Me.Controls.SetChildIndex(Me.ToolStrip1, 0)
        Me.Controls.SetChildIndex(Me.grdObjectList, 0)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdObjectList As CAIRS.GridControl
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDropComponent As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblComponentAction As System.Windows.Forms.ToolStripLabel
End Class
