<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmImportSetDevices
    Inherits System.Windows.Forms.Form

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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmImportSetDevices))
        Me.Label1 = New System.Windows.Forms.Label
        Me.DatabaseTextBox = New System.Windows.Forms.TextBox
        Me.BrowseButton = New System.Windows.Forms.Button
        Me.uGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.FrmImportSetDevices_Fill_Panel = New System.Windows.Forms.Panel
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.btnImport = New Infragistics.Win.Misc.UltraButton
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.uGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrmImportSetDevices_Fill_Panel.SuspendLayout()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Database"
        '
        'DatabaseTextBox
        '
        Me.DatabaseTextBox.Location = New System.Drawing.Point(104, 14)
        Me.DatabaseTextBox.Name = "DatabaseTextBox"
        Me.DatabaseTextBox.ReadOnly = True
        Me.DatabaseTextBox.Size = New System.Drawing.Size(242, 20)
        Me.DatabaseTextBox.TabIndex = 1
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(355, 12)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(77, 22)
        Me.BrowseButton.TabIndex = 2
        Me.BrowseButton.Text = "Browse ..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'uGrid
        '
        Me.uGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance1.BackColor = System.Drawing.Color.White
        Appearance1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer))
        Appearance1.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Me.uGrid.DisplayLayout.Appearance = Appearance1
        Me.uGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.uGrid.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.uGrid.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.uGrid.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance3.ForeColor = System.Drawing.Color.White
        Me.uGrid.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance3
        Me.uGrid.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.uGrid.DisplayLayout.GroupByBox.Hidden = True
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.uGrid.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.uGrid.DisplayLayout.InterBandSpacing = 3
        Me.uGrid.DisplayLayout.MaxColScrollRegions = 1
        Me.uGrid.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uGrid.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.SystemColors.Highlight
        Appearance6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.uGrid.DisplayLayout.Override.ActiveRowAppearance = Appearance6
        Me.uGrid.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.uGrid.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Free
        Me.uGrid.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.uGrid.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.uGrid.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Solid
        Me.uGrid.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance7.BackColor = System.Drawing.Color.Transparent
        Me.uGrid.DisplayLayout.Override.CardAreaAppearance = Appearance7
        Appearance8.BorderColor = System.Drawing.Color.Silver
        Appearance8.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.uGrid.DisplayLayout.Override.CellAppearance = Appearance8
        Me.uGrid.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.uGrid.DisplayLayout.Override.CellPadding = 0
        Me.uGrid.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        Appearance9.BackColor = System.Drawing.Color.White
        Appearance9.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance9.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Appearance9.ForeColor = System.Drawing.Color.Gray
        Me.uGrid.DisplayLayout.Override.GroupByRowAppearance = Appearance9
        Me.uGrid.DisplayLayout.Override.GroupByRowExpansionStyle = Infragistics.Win.UltraWinGrid.GroupByRowExpansionStyle.DoubleClick
        Me.uGrid.DisplayLayout.Override.GroupByRowPadding = 2
        Me.uGrid.DisplayLayout.Override.GroupByRowSpacingAfter = 0
        Me.uGrid.DisplayLayout.Override.GroupByRowSpacingBefore = 10
        Appearance10.BackColor = System.Drawing.Color.White
        Appearance10.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer))
        Appearance10.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance10.FontData.BoldAsString = "False"
        Appearance10.FontData.Name = "Arial"
        Appearance10.FontData.SizeInPoints = 8.0!
        Appearance10.ForeColor = System.Drawing.Color.Black
        Appearance10.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.uGrid.DisplayLayout.Override.HeaderAppearance = Appearance10
        Me.uGrid.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.uGrid.DisplayLayout.Override.HeaderPlacement = Infragistics.Win.UltraWinGrid.HeaderPlacement.FixedOnTop
        Me.uGrid.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance11.BackColor = System.Drawing.SystemColors.Window
        Appearance11.BorderColor = System.Drawing.Color.Silver
        Me.uGrid.DisplayLayout.Override.RowAppearance = Appearance11
        Appearance12.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance12.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(145, Byte), Integer))
        Appearance12.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.uGrid.DisplayLayout.Override.RowSelectorAppearance = Appearance12
        Me.uGrid.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.uGrid.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.Fixed
        Appearance13.BackColor = System.Drawing.SystemColors.Highlight
        Appearance13.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance13.ForeColor = System.Drawing.Color.White
        Me.uGrid.DisplayLayout.Override.SelectedRowAppearance = Appearance13
        Me.uGrid.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.uGrid.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.uGrid.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.uGrid.DisplayLayout.Override.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.BottomFixed
        Appearance14.BackColor = System.Drawing.SystemColors.ControlLight
        Me.uGrid.DisplayLayout.Override.TemplateAddRowAppearance = Appearance14
        Me.uGrid.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.uGrid.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.uGrid.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.uGrid.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.uGrid.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.uGrid.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.uGrid.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.uGrid.Location = New System.Drawing.Point(15, 40)
        Me.uGrid.Name = "uGrid"
        Me.uGrid.Size = New System.Drawing.Size(672, 468)
        Me.uGrid.TabIndex = 0
        Me.uGrid.Text = "UltraGrid1"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Cairs Update 16.gif")
        '
        'FrmImportSetDevices_Fill_Panel
        '
        Me.FrmImportSetDevices_Fill_Panel.Controls.Add(Me.btnCancel)
        Me.FrmImportSetDevices_Fill_Panel.Controls.Add(Me.btnImport)
        Me.FrmImportSetDevices_Fill_Panel.Controls.Add(Me.uGrid)
        Me.FrmImportSetDevices_Fill_Panel.Controls.Add(Me.BrowseButton)
        Me.FrmImportSetDevices_Fill_Panel.Controls.Add(Me.DatabaseTextBox)
        Me.FrmImportSetDevices_Fill_Panel.Controls.Add(Me.Label1)
        Me.FrmImportSetDevices_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.FrmImportSetDevices_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmImportSetDevices_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.FrmImportSetDevices_Fill_Panel.Name = "FrmImportSetDevices_Fill_Panel"
        Me.FrmImportSetDevices_Fill_Panel.Size = New System.Drawing.Size(699, 549)
        Me.FrmImportSetDevices_Fill_Panel.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(612, 514)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.Enabled = False
        Me.btnImport.Location = New System.Drawing.Point(531, 514)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 3
        Me.btnImport.Text = "&Import"
        '
        '_FrmImportSetDevices_Toolbars_Dock_Area_Left
        '
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 0)
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Left.Name = "_FrmImportSetDevices_Toolbars_Dock_Area_Left"
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 549)
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        '
        '_FrmImportSetDevices_Toolbars_Dock_Area_Right
        '
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(699, 0)
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Right.Name = "_FrmImportSetDevices_Toolbars_Dock_Area_Right"
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 549)
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_FrmImportSetDevices_Toolbars_Dock_Area_Top
        '
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Top.Name = "_FrmImportSetDevices_Toolbars_Dock_Area_Top"
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(699, 0)
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_FrmImportSetDevices_Toolbars_Dock_Area_Bottom
        '
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 549)
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Bottom.Name = "_FrmImportSetDevices_Toolbars_Dock_Area_Bottom"
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(699, 0)
        Me._FrmImportSetDevices_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'FrmImportSetDevices
        '
        Me.AcceptButton = Me.btnImport
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(699, 549)
        Me.Controls.Add(Me.FrmImportSetDevices_Fill_Panel)
        Me.Controls.Add(Me._FrmImportSetDevices_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._FrmImportSetDevices_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._FrmImportSetDevices_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._FrmImportSetDevices_Toolbars_Dock_Area_Bottom)
        Me.Name = "FrmImportSetDevices"
        Me.Text = "Import Core Data"
        CType(Me.uGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrmImportSetDevices_Fill_Panel.ResumeLayout(False)
        Me.FrmImportSetDevices_Fill_Panel.PerformLayout()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DatabaseTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents uGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents FrmImportSetDevices_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _FrmImportSetDevices_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _FrmImportSetDevices_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _FrmImportSetDevices_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _FrmImportSetDevices_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnImport As Infragistics.Win.Misc.UltraButton
End Class
