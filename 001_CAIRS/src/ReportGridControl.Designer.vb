Partial Class ReportGridControl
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
        Me.pnlGrid = New System.Windows.Forms.Panel
        Me.grdPickList = New GridControl
        Me.GridSearchControl1 = New GridSearchControl
        Me.pnlReport = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.pnlReportSettings = New System.Windows.Forms.Panel
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost
        Me.ReportSettingsControl1 = New Unique.CAIRS.WPF.Areas.Reporting.ReportSettingsControl
        Me.pnlGrid.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlReportSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlGrid
        '
        Me.pnlGrid.Controls.Add(Me.grdPickList)
        Me.pnlGrid.Controls.Add(Me.GridSearchControl1)
        Me.pnlGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGrid.Location = New System.Drawing.Point(0, 0)
        Me.pnlGrid.Name = "pnlGrid"
        Me.pnlGrid.Size = New System.Drawing.Size(773, 631)
        Me.pnlGrid.TabIndex = 1
        '
        'grdPickList
        '
        Me.grdPickList.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdPickList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPickList.Location = New System.Drawing.Point(0, 35)
        Me.grdPickList.Name = "grdPickList"
        Me.grdPickList.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdPickList.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdPickList.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdPickList.Size = New System.Drawing.Size(773, 596)
        Me.grdPickList.SkipLoadIndicator = False
        Me.grdPickList.TabIndex = 1
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.BackColor = System.Drawing.SystemColors.Control
        Me.GridSearchControl1.BannerImage = Nothing
        Me.GridSearchControl1.BannerLabelText = "Pick List"
        Me.GridSearchControl1.CustomLinkText = "Next"
        Me.GridSearchControl1.CustomLinkVisible = False
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.Size = New System.Drawing.Size(773, 35)
        Me.GridSearchControl1.TabIndex = 0
        '
        'pnlReport
        '
        Me.pnlReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlReport.Location = New System.Drawing.Point(0, 0)
        Me.pnlReport.Name = "pnlReport"
        Me.pnlReport.Size = New System.Drawing.Size(268, 631)
        Me.pnlReport.TabIndex = 2
        Me.pnlReport.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlReportSettings)
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlGrid)
        Me.SplitContainer1.Panel1MinSize = 100
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlReport)
        Me.SplitContainer1.Panel2MinSize = 35
        Me.SplitContainer1.Size = New System.Drawing.Size(1043, 631)
        Me.SplitContainer1.SplitterDistance = 773
        Me.SplitContainer1.SplitterWidth = 2
        Me.SplitContainer1.TabIndex = 3
        '
        'pnlReportSettings
        '
        Me.pnlReportSettings.Controls.Add(Me.ElementHost1)
        Me.pnlReportSettings.Location = New System.Drawing.Point(75, 79)
        Me.pnlReportSettings.Name = "pnlReportSettings"
        Me.pnlReportSettings.Size = New System.Drawing.Size(607, 468)
        Me.pnlReportSettings.TabIndex = 4
        Me.pnlReportSettings.Visible = False
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(607, 468)
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.ReportSettingsControl1
        '
        'ReportGridControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ReportGridControl"
        Me.Size = New System.Drawing.Size(1043, 631)
        Me.pnlGrid.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlReportSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdPickList As GridControl
    Friend WithEvents GridSearchControl1 As GridSearchControl
    Friend WithEvents pnlReport As System.Windows.Forms.Panel
    Friend WithEvents pnlGrid As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlReportSettings As System.Windows.Forms.Panel
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend ReportSettingsControl1 As Unique.CAIRS.WPF.Areas.Reporting.ReportSettingsControl

End Class
