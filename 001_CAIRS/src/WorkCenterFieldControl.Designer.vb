<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WorkCenterFieldControl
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
        Me.components = New System.ComponentModel.Container()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WorkCenterFieldControl))
        Me.WorkCenterControl_Fill_Panel = New System.Windows.Forms.Panel()
        Me.UGrid = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.picBox = New System.Windows.Forms.PictureBox()
        Me.pnlBanner = New System.Windows.Forms.Panel()
        Me.lblBannerLabel = New System.Windows.Forms.Label()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripSplitButton2 = New System.Windows.Forms.ToolStripSplitButton()
        Me.lstFlowPics = New System.Windows.Forms.ImageList(Me.components)
        Me.picChecked = New System.Windows.Forms.PictureBox()
        Me.txtStatus = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cntxmenuRemoveWorkCenter = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblRestricted = New System.Windows.Forms.Label()
        Me.WorkCenterControl_Fill_Panel.SuspendLayout()
        CType(Me.UGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBanner.SuspendLayout()
        CType(Me.picChecked, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'WorkCenterControl_Fill_Panel
        '
        Me.WorkCenterControl_Fill_Panel.Controls.Add(Me.UGrid)
        Me.WorkCenterControl_Fill_Panel.Controls.Add(Me.picBox)
        Me.WorkCenterControl_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.WorkCenterControl_Fill_Panel.Location = New System.Drawing.Point(3, 31)
        Me.WorkCenterControl_Fill_Panel.Name = "WorkCenterControl_Fill_Panel"
        Me.WorkCenterControl_Fill_Panel.Size = New System.Drawing.Size(334, 116)
        Me.WorkCenterControl_Fill_Panel.TabIndex = 1
        '
        'UGrid
        '
        Me.UGrid.Anchor = CType((Global.System.Windows.Forms.AnchorStyles.Top Or Global.System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance9.BackColor = System.Drawing.Color.White
        Appearance9.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer))
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Me.UGrid.DisplayLayout.Appearance = Appearance9
        Me.UGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.UGrid.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.UGrid.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance10.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance10.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance10.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance10.BorderColor = System.Drawing.SystemColors.Window
        Me.UGrid.DisplayLayout.GroupByBox.Appearance = Appearance10
        Appearance11.ForeColor = System.Drawing.Color.White
        Me.UGrid.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance11
        Me.UGrid.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.UGrid.DisplayLayout.GroupByBox.Hidden = True
        Appearance19.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance19.BackColor2 = System.Drawing.SystemColors.Control
        Appearance19.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance19.ForeColor = System.Drawing.SystemColors.GrayText
        Me.UGrid.DisplayLayout.GroupByBox.PromptAppearance = Appearance19
        Me.UGrid.DisplayLayout.InterBandSpacing = 3
        Me.UGrid.DisplayLayout.MaxColScrollRegions = 1
        Me.UGrid.DisplayLayout.MaxRowScrollRegions = 1
        Appearance21.BackColor = System.Drawing.SystemColors.Window
        Appearance21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UGrid.DisplayLayout.Override.ActiveCellAppearance = Appearance21
        Appearance22.BackColor = System.Drawing.SystemColors.Highlight
        Appearance22.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.UGrid.DisplayLayout.Override.ActiveRowAppearance = Appearance22
        Me.UGrid.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.UGrid.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Free
        Me.UGrid.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.UGrid.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.UGrid.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Solid
        Me.UGrid.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance16.BackColor = System.Drawing.Color.Transparent
        Me.UGrid.DisplayLayout.Override.CardAreaAppearance = Appearance16
        Appearance29.BorderColor = System.Drawing.Color.Silver
        Appearance29.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.UGrid.DisplayLayout.Override.CellAppearance = Appearance29
        Me.UGrid.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
        Me.UGrid.DisplayLayout.Override.CellPadding = 0
        Me.UGrid.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        Appearance12.BackColor = System.Drawing.Color.White
        Appearance12.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance12.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance12.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Appearance12.ForeColor = System.Drawing.Color.Gray
        Me.UGrid.DisplayLayout.Override.GroupByRowAppearance = Appearance12
        Me.UGrid.DisplayLayout.Override.GroupByRowExpansionStyle = Infragistics.Win.UltraWinGrid.GroupByRowExpansionStyle.ExpansionIndicator
        Me.UGrid.DisplayLayout.Override.GroupByRowPadding = 2
        Me.UGrid.DisplayLayout.Override.GroupByRowSpacingAfter = 0
        Me.UGrid.DisplayLayout.Override.GroupByRowSpacingBefore = 10
        Appearance3.BackColor = System.Drawing.Color.White
        Appearance3.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer))
        Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance3.FontData.BoldAsString = "False"
        Appearance3.FontData.Name = "Arial"
        Appearance3.FontData.SizeInPoints = 8.0!
        Appearance3.ForeColor = System.Drawing.Color.Black
        Appearance3.ThemedElementAlpha = Infragistics.Win.Alpha.Opaque
        Me.UGrid.DisplayLayout.Override.HeaderAppearance = Appearance3
        Me.UGrid.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.UGrid.DisplayLayout.Override.HeaderPlacement = Infragistics.Win.UltraWinGrid.HeaderPlacement.FixedOnTop
        Me.UGrid.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance4.BackColor = System.Drawing.SystemColors.Window
        Appearance4.BorderColor = System.Drawing.Color.Silver
        Me.UGrid.DisplayLayout.Override.RowAppearance = Appearance4
        Appearance8.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance8.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(145, Byte), Integer))
        Appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.UGrid.DisplayLayout.Override.RowSelectorAppearance = Appearance8
        Me.UGrid.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.UGrid.DisplayLayout.Override.RowSelectorStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Me.UGrid.DisplayLayout.Override.RowSelectorWidth = 15
        Me.UGrid.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.Fixed
        Appearance7.BackColor = System.Drawing.SystemColors.Highlight
        Appearance7.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance7.ForeColor = System.Drawing.Color.White
        Me.UGrid.DisplayLayout.Override.SelectedRowAppearance = Appearance7
        Me.UGrid.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.UGrid.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.UGrid.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.UGrid.DisplayLayout.Override.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.BottomFixed
        Appearance6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.UGrid.DisplayLayout.Override.TemplateAddRowAppearance = Appearance6
        Me.UGrid.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.UGrid.DisplayLayout.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Horizontal
        Me.UGrid.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.UGrid.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.UGrid.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.UGrid.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.UGrid.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.UGrid.ExitEditModeOnLeave = False
        Me.UGrid.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.UGrid.Location = New System.Drawing.Point(19, 0)
        Me.UGrid.Name = "UGrid"
        Me.UGrid.Size = New System.Drawing.Size(315, 113)
        Me.UGrid.TabIndex = 0
        Me.UGrid.Text = "UltraGrid1"
        '
        'picBox
        '
        Me.picBox.Location = New System.Drawing.Point(1, 43)
        Me.picBox.Name = "picBox"
        Me.picBox.Size = New System.Drawing.Size(16, 16)
        Me.picBox.TabIndex = 1
        Me.picBox.TabStop = False
        '
        'pnlBanner
        '
        Me.pnlBanner.Controls.Add(Me.lblBannerLabel)
        Me.pnlBanner.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBanner.Location = New System.Drawing.Point(0, 0)
        Me.pnlBanner.Name = "pnlBanner"
        Me.pnlBanner.Size = New System.Drawing.Size(340, 16)
        Me.pnlBanner.TabIndex = 0
        '
        'lblBannerLabel
        '
        Me.lblBannerLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblBannerLabel.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBannerLabel.Location = New System.Drawing.Point(0, 0)
        Me.lblBannerLabel.Name = "lblBannerLabel"
        Me.lblBannerLabel.Size = New System.Drawing.Size(340, 16)
        Me.lblBannerLabel.TabIndex = 0
        Me.lblBannerLabel.Text = "Banner"
        Me.lblBannerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(37, 22)
        Me.ToolStripButton1.Text = "Hold"
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(58, 22)
        Me.ToolStripSplitButton1.Text = "Return"
        '
        'ToolStripSplitButton2
        '
        Me.ToolStripSplitButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSplitButton2.Image = CType(resources.GetObject("ToolStripSplitButton2.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton2.Name = "ToolStripSplitButton2"
        Me.ToolStripSplitButton2.Size = New System.Drawing.Size(66, 22)
        Me.ToolStripSplitButton2.Text = "Send To"
        '
        'lstFlowPics
        '
        Me.lstFlowPics.ImageStream = CType(resources.GetObject("lstFlowPics.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.lstFlowPics.TransparentColor = System.Drawing.Color.Transparent
        Me.lstFlowPics.Images.SetKeyName(0, "Arrow Right 16.png")
        Me.lstFlowPics.Images.SetKeyName(1, "completed 12.png")
        '
        'picChecked
        '
        Me.picChecked.Location = New System.Drawing.Point(270, 16)
        Me.picChecked.Name = "picChecked"
        Me.picChecked.Size = New System.Drawing.Size(12, 12)
        Me.picChecked.TabIndex = 2
        Me.picChecked.TabStop = False
        '
        'txtStatus
        '
        Me.txtStatus.AutoSize = True
        Me.txtStatus.BackColor = System.Drawing.Color.Transparent
        Me.txtStatus.Font = New System.Drawing.Font("Segoe UI", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.Location = New System.Drawing.Point(288, 16)
        Me.txtStatus.Margin = New System.Windows.Forms.Padding(0)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(28, 11)
        Me.txtStatus.TabIndex = 3
        Me.txtStatus.Text = "Label1"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cntxmenuRemoveWorkCenter})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(187, 26)
        '
        'cntxmenuRemoveWorkCenter
        '
        Me.cntxmenuRemoveWorkCenter.Name = "cntxmenuRemoveWorkCenter"
        Me.cntxmenuRemoveWorkCenter.Size = New System.Drawing.Size(186, 22)
        Me.cntxmenuRemoveWorkCenter.Text = "Remove Work Center"
        '
        'lblRestricted
        '
        Me.lblRestricted.AutoSize = True
        Me.lblRestricted.BackColor = System.Drawing.Color.Transparent
        Me.lblRestricted.Font = New System.Drawing.Font("Segoe UI", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRestricted.ForeColor = System.Drawing.Color.Red
        Me.lblRestricted.Location = New System.Drawing.Point(21, 15)
        Me.lblRestricted.Margin = New System.Windows.Forms.Padding(0)
        Me.lblRestricted.Name = "lblRestricted"
        Me.lblRestricted.Size = New System.Drawing.Size(47, 12)
        Me.lblRestricted.TabIndex = 4
        Me.lblRestricted.Text = "Restricted"
        Me.lblRestricted.Visible = False
        '
        'WorkCenterFieldControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.picChecked)
        Me.Controls.Add(Me.WorkCenterControl_Fill_Panel)
        Me.Controls.Add(Me.pnlBanner)
        Me.Controls.Add(Me.lblRestricted)
        Me.Name = "WorkCenterFieldControl"
        Me.Size = New System.Drawing.Size(340, 150)
        Me.WorkCenterControl_Fill_Panel.ResumeLayout(False)
        CType(Me.UGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBanner.ResumeLayout(False)
        CType(Me.picChecked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WorkCenterControl_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents UGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents pnlBanner As System.Windows.Forms.Panel
    Friend WithEvents lblBannerLabel As System.Windows.Forms.Label
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripSplitButton2 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents picBox As System.Windows.Forms.PictureBox
    Friend WithEvents lstFlowPics As System.Windows.Forms.ImageList
    Friend WithEvents picChecked As System.Windows.Forms.PictureBox
    Friend WithEvents txtStatus As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cntxmenuRemoveWorkCenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblRestricted As System.Windows.Forms.Label

End Class
