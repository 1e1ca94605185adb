<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConnectionGroupMergeConnectionListDetail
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
        Me.grdPickList = New CAIRS.GridControl()
        Me.btnMergeNow = New Infragistics.Win.Misc.UltraButton()
        Me.SuspendLayout()
        '
        'grdPickList
        '
        Me.grdPickList.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPickList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPickList.GridDataset = Nothing
        Me.grdPickList.Location = New System.Drawing.Point(0, 35)
        Me.grdPickList.Name = "grdPickList"
        Me.grdPickList.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdPickList.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdPickList.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPickList.Size = New System.Drawing.Size(787, 434)
        Me.grdPickList.TabIndex = 2
        '
        'btnMergeNow
        '
        Me.btnMergeNow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMergeNow.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2010ButtonSeriesCommandButton
        Me.btnMergeNow.Location = New System.Drawing.Point(664, 475)
        Me.btnMergeNow.Name = "btnMergeNow"
        Me.btnMergeNow.Size = New System.Drawing.Size(117, 29)
        Me.btnMergeNow.TabIndex = 3
        Me.btnMergeNow.Text = "&Merge Selection"
        '
        'FrmConnectionGroupMergeConnectionListDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(787, 509)
        Me.Controls.Add(Me.btnMergeNow)
        Me.Controls.Add(Me.grdPickList)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmConnectionGroupMergeConnectionListDetail"
        Me.Text = "FrmConnectionGroupMergeConnectionListDetail"
        Me.Controls.SetChildIndex(Me.grdPickList, 0)
        Me.Controls.SetChildIndex(Me.btnMergeNow, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdPickList As GridControl
    Friend WithEvents btnMergeNow As Infragistics.Win.Misc.UltraButton
End Class
