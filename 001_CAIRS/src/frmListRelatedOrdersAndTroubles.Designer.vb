<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListRelatedOrdersAndTroubles
    Inherits FrmGenericListDetails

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
        Me.grdRelatedOrders = New GridControl()
        Me.SuspendLayout()
        '
        'grdRelatedOrders
        '
        Me.grdRelatedOrders.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRelatedOrders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRelatedOrders.Location = New System.Drawing.Point(0, 0)
        Me.grdRelatedOrders.Name = "grdRelatedOrders"
        Me.grdRelatedOrders.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdRelatedOrders.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdRelatedOrders.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRelatedOrders.Size = New System.Drawing.Size(917, 597)
        Me.grdRelatedOrders.TabIndex = 21
        '
        'frmListRelatedOrdersAndTroubles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(917, 620)
        Me.Controls.Add(Me.grdRelatedOrders)
        Me.Name = "frmListRelatedOrdersAndTroubles"
        Me.Text = "Related Orders And Troubles"
        Me.Controls.SetChildIndex(Me.grdRelatedOrders, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdRelatedOrders As GridControl
End Class
