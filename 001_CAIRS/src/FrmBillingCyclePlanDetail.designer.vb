<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillingCyclePlanDetail
    Inherits CAIRS.FrmGenericListDetails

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
        Me.grdPlanDates = New CAIRS.GridControl()
        Me.srchPlanDates = New CAIRS.GridSearchControl()
        Me.grdPlanProperties = New CAIRS.GridControl()
        Me.SuspendLayout()
        '
        'grdPlanDates
        '
        Me.grdPlanDates.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPlanDates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPlanDates.Location = New System.Drawing.Point(0, 97)
        Me.grdPlanDates.Name = "grdPlanDates"
        Me.grdPlanDates.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdPlanDates.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdPlanDates.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPlanDates.Size = New System.Drawing.Size(664, 327)
        Me.grdPlanDates.TabIndex = 25
        '
        'srchPlanDates
        '
        Me.srchPlanDates.BackColor = System.Drawing.SystemColors.Control
        Me.srchPlanDates.BannerImage = Nothing
        Me.srchPlanDates.BannerLabelText = "Billing Cycle Plan Dates"
        Me.srchPlanDates.CustomLinkText = "Next"
        Me.srchPlanDates.CustomLinkVisible = False
        Me.srchPlanDates.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchPlanDates.InitialSearchText = ""
        Me.srchPlanDates.Location = New System.Drawing.Point(0, 63)
        Me.srchPlanDates.Name = "srchPlanDates"
        Me.srchPlanDates.ShowSearchOptions = False
        Me.srchPlanDates.Size = New System.Drawing.Size(664, 34)
        Me.srchPlanDates.TabIndex = 26
        '
        'grdPlanProperties
        '
        Me.grdPlanProperties.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPlanProperties.Dock = System.Windows.Forms.DockStyle.Top
        Me.grdPlanProperties.Location = New System.Drawing.Point(0, 0)
        Me.grdPlanProperties.Name = "grdPlanProperties"
        Me.grdPlanProperties.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdPlanProperties.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdPlanProperties.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPlanProperties.Size = New System.Drawing.Size(664, 63)
        Me.grdPlanProperties.TabIndex = 27
        '
        'FrmBillingCyclePlanDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 447)
        Me.Controls.Add(Me.grdPlanDates)
        Me.Controls.Add(Me.srchPlanDates)
        Me.Controls.Add(Me.grdPlanProperties)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmBillingCyclePlanDetail"
        Me.Text = "FrmBillingCyclePlanMainDetail"
        Me.Controls.SetChildIndex(Me.grdPlanProperties, 0)
        Me.Controls.SetChildIndex(Me.srchPlanDates, 0)
        Me.Controls.SetChildIndex(Me.grdPlanDates, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdPlanDates As CAIRS.GridControl
    Friend WithEvents srchPlanDates As CAIRS.GridSearchControl
    Friend WithEvents grdPlanProperties As CAIRS.GridControl
End Class
