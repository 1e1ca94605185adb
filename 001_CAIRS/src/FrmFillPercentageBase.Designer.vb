<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFillPercentageBase
    Inherits CAIRSDetailsFormBase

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
        Dim UltraChart3DAppearance1 As Infragistics.UltraChart.Resources.Appearance.View3DAppearance = New Infragistics.UltraChart.Resources.Appearance.View3DAppearance()
        Me.GridSearchControl1 = New CAIRS.GridSearchControl()
        Me.gridFrameList = New CAIRS.GridControl()
        Me.chartPathStatus = New Infragistics.Win.UltraWinChart.UltraChart()
        CType(Me.chartPathStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.GridSearchControl1.Location = New System.Drawing.Point(0, 215)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.Size = New System.Drawing.Size(818, 35)
        Me.GridSearchControl1.TabIndex = 10
        '
        'gridFrameList
        '
        Me.gridFrameList.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.gridFrameList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridFrameList.Location = New System.Drawing.Point(0, 250)
        Me.gridFrameList.Name = "gridFrameList"
        Me.gridFrameList.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.gridFrameList.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.gridFrameList.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.gridFrameList.Size = New System.Drawing.Size(818, 230)
        Me.gridFrameList.TabIndex = 9
        '
        'chartPathStatus
        '
        Me.chartPathStatus.ChartType = Infragistics.UltraChart.Shared.Styles.ChartType.StackBarChart
        Me.chartPathStatus.Axis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.chartPathStatus.Axis.X.Labels.Flip = True
        Me.chartPathStatus.Axis.X.Labels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chartPathStatus.Axis.X.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartPathStatus.Axis.X.Labels.ItemFormatString = "<DATA_VALUE:00.##>"
        Me.chartPathStatus.Axis.X.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.chartPathStatus.Axis.X.Labels.OrientationAngle = 180
        Me.chartPathStatus.Axis.X.Labels.SeriesLabels.FormatString = My.Resources.Messages.DPNRRegionCaptionAddNewBox
        Me.chartPathStatus.Axis.X.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartPathStatus.Axis.X.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.chartPathStatus.Axis.X.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartPathStatus.Axis.X.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartPathStatus.Axis.X.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartPathStatus.Axis.X.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chartPathStatus.Axis.X.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartPathStatus.Axis.X.MajorGridLines.Visible = True
        Me.chartPathStatus.Axis.X.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartPathStatus.Axis.X.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chartPathStatus.Axis.X.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartPathStatus.Axis.X.MinorGridLines.Visible = False
        Me.chartPathStatus.Axis.X.RangeMax = 600R
        Me.chartPathStatus.Axis.X.RangeType = Infragistics.UltraChart.Shared.Styles.AxisRangeType.Custom
        Me.chartPathStatus.Axis.X.TickmarkPercentage = 25R
        Me.chartPathStatus.Axis.X.Visible = True
        Me.chartPathStatus.Axis.X2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.chartPathStatus.Axis.X2.Labels.ItemFormatString = "<DATA_VALUE:00.##>"
        Me.chartPathStatus.Axis.X2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.chartPathStatus.Axis.X2.Labels.SeriesLabels.FormatString = My.Resources.Messages.DPNRRegionCaptionAddNewBox
        Me.chartPathStatus.Axis.X2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.chartPathStatus.Axis.X2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.chartPathStatus.Axis.X2.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartPathStatus.Axis.X2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartPathStatus.Axis.X2.Labels.Visible = False
        Me.chartPathStatus.Axis.X2.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartPathStatus.Axis.X2.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chartPathStatus.Axis.X2.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartPathStatus.Axis.X2.MajorGridLines.Visible = True
        Me.chartPathStatus.Axis.X2.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartPathStatus.Axis.X2.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chartPathStatus.Axis.X2.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartPathStatus.Axis.X2.MinorGridLines.Visible = False
        Me.chartPathStatus.Axis.X2.Visible = False
        Me.chartPathStatus.Axis.Y.Labels.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Bold)
        Me.chartPathStatus.Axis.Y.Labels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.chartPathStatus.Axis.Y.Labels.ItemFormatString = "<ITEM_LABEL>"
        Me.chartPathStatus.Axis.Y.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartPathStatus.Axis.Y.Labels.SeriesLabels.FormatString = My.Resources.Messages.DPNRRegionCaptionAddNewBox
        Me.chartPathStatus.Axis.Y.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.chartPathStatus.Axis.Y.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartPathStatus.Axis.Y.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartPathStatus.Axis.Y.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartPathStatus.Axis.Y.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartPathStatus.Axis.Y.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chartPathStatus.Axis.Y.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartPathStatus.Axis.Y.MajorGridLines.Visible = True
        Me.chartPathStatus.Axis.Y.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartPathStatus.Axis.Y.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chartPathStatus.Axis.Y.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartPathStatus.Axis.Y.MinorGridLines.Visible = False
        Me.chartPathStatus.Axis.Y.Visible = True
        Me.chartPathStatus.Axis.Y2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartPathStatus.Axis.Y2.Labels.ItemFormatString = "<ITEM_LABEL>"
        Me.chartPathStatus.Axis.Y2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartPathStatus.Axis.Y2.Labels.SeriesLabels.FormatString = My.Resources.Messages.DPNRRegionCaptionAddNewBox
        Me.chartPathStatus.Axis.Y2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartPathStatus.Axis.Y2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartPathStatus.Axis.Y2.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartPathStatus.Axis.Y2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartPathStatus.Axis.Y2.Labels.Visible = False
        Me.chartPathStatus.Axis.Y2.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartPathStatus.Axis.Y2.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chartPathStatus.Axis.Y2.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartPathStatus.Axis.Y2.MajorGridLines.Visible = True
        Me.chartPathStatus.Axis.Y2.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartPathStatus.Axis.Y2.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chartPathStatus.Axis.Y2.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartPathStatus.Axis.Y2.MinorGridLines.Visible = False
        Me.chartPathStatus.Axis.Y2.Visible = False
        Me.chartPathStatus.Axis.Z.Labels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chartPathStatus.Axis.Z.Labels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.chartPathStatus.Axis.Z.Labels.ItemFormatString = My.Resources.Messages.DPNRRegionCaptionAddNewBox
        Me.chartPathStatus.Axis.Z.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartPathStatus.Axis.Z.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.chartPathStatus.Axis.Z.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartPathStatus.Axis.Z.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartPathStatus.Axis.Z.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartPathStatus.Axis.Z.Labels.Visible = False
        Me.chartPathStatus.Axis.Z.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartPathStatus.Axis.Z.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chartPathStatus.Axis.Z.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartPathStatus.Axis.Z.MajorGridLines.Visible = False
        Me.chartPathStatus.Axis.Z.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartPathStatus.Axis.Z.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chartPathStatus.Axis.Z.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartPathStatus.Axis.Z.MinorGridLines.Visible = False
        Me.chartPathStatus.Axis.Z.Visible = False
        Me.chartPathStatus.Axis.Z2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartPathStatus.Axis.Z2.Labels.ItemFormatString = "<ITEM_LABEL>"
        Me.chartPathStatus.Axis.Z2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartPathStatus.Axis.Z2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartPathStatus.Axis.Z2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartPathStatus.Axis.Z2.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartPathStatus.Axis.Z2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartPathStatus.Axis.Z2.Labels.Visible = False
        Me.chartPathStatus.Axis.Z2.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartPathStatus.Axis.Z2.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chartPathStatus.Axis.Z2.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartPathStatus.Axis.Z2.MajorGridLines.Visible = True
        Me.chartPathStatus.Axis.Z2.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartPathStatus.Axis.Z2.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chartPathStatus.Axis.Z2.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartPathStatus.Axis.Z2.MinorGridLines.Visible = False
        Me.chartPathStatus.Axis.Z2.Visible = False
        Me.chartPathStatus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.chartPathStatus.Border.CornerRadius = 5
        Me.chartPathStatus.ColorModel.AlphaLevel = CType(255, Byte)
        Me.chartPathStatus.ColorModel.ModelStyle = Infragistics.UltraChart.Shared.Styles.ColorModels.CustomSkin
        Me.chartPathStatus.ColorModel.Scaling = Infragistics.UltraChart.Shared.Styles.ColorScaling.Normal
        Me.chartPathStatus.Data.EmptyStyle.LineStyle.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dash
        Me.chartPathStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartPathStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chartPathStatus.Location = New System.Drawing.Point(0, 0)
        Me.chartPathStatus.Name = "chartPathStatus"
        Me.chartPathStatus.Size = New System.Drawing.Size(818, 215)
        Me.chartPathStatus.TabIndex = 12
        Me.chartPathStatus.TitleBottom.Visible = False
        Me.chartPathStatus.TitleTop.Visible = False
        Me.chartPathStatus.Tooltips.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!)
        Me.chartPathStatus.Tooltips.HighlightFillColor = System.Drawing.Color.DimGray
        Me.chartPathStatus.Tooltips.HighlightOutlineColor = System.Drawing.Color.DarkGray
        Me.chartPathStatus.Tooltips.TooltipControl = Nothing
        UltraChart3DAppearance1.Perspective = 44.0!
        UltraChart3DAppearance1.XRotation = 143.0!
        UltraChart3DAppearance1.YRotation = 14.0!
        Me.chartPathStatus.Transform3D = UltraChart3DAppearance1
        '
        'FrmFillPercentageBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(818, 480)
        Me.Controls.Add(Me.gridFrameList)
        Me.Controls.Add(Me.GridSearchControl1)
        Me.Controls.Add(Me.chartPathStatus)
        Me.Name = "FrmFillPercentageBase"
        Me.Text = "FrmTab_ConnectivityFillPercentage"
        CType(Me.chartPathStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridSearchControl1 As GridSearchControl
    Friend WithEvents gridFrameList As GridControl
    Private WithEvents chartPathStatus As Infragistics.Win.UltraWinChart.UltraChart
End Class
