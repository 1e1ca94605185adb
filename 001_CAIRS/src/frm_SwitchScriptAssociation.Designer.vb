<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_SwitchScriptAssoc
    Inherits CAIRSMainFormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Ribbon1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("ribbon1", "Switch Script Assoc")
        Dim RibbonGroup1 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("ribbonGroup1", "Actions")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("switchScriptAssoc.Save")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("switchScriptAssoc.CheckAll")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("switchScriptAssoc.UncheckAll")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("switchScriptAssoc.Save")
        Dim Appearance101 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("switchScriptAssoc.CheckAll")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("switchScriptAssoc.UncheckAll")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance102 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance103 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.grdScriptAssoc = New Infragistics.Win.UltraWinGrid.UltraGrid()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdScriptAssoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.DockWithinContainerBaseType = GetType(CAIRSMainFormBase)
        Me.UltraToolbarsManager1.Ribbon.ApplicationMenuButtonImage = My.Resources.Images.cairs_logo_sprees___32
        RibbonGroup1.Key = "ribbonGroup1"
        ButtonTool42.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool42, ButtonTool43, ButtonTool44})
        Ribbon1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup1})
        Ribbon1.Key = "ribbon1"
        Me.UltraToolbarsManager1.Ribbon.NonInheritedRibbonTabs.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonTab() {Ribbon1})
        Me.UltraToolbarsManager1.Ribbon.QuickAccessToolbar.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool34})
        Me.UltraToolbarsManager1.Ribbon.TabItemToolbar.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool36})
        Me.UltraToolbarsManager1.Ribbon.Visible = True
        Appearance101.Image = My.Resources.Images.Save_1
        ButtonTool45.SharedProps.AppearancesSmall.Appearance = Appearance101
        ButtonTool45.SharedProps.Caption = "Save && Close"
        ButtonTool46.SharedProps.Caption = "Check All"
        ButtonTool47.SharedProps.Caption = "Uncheck All"
        Appearance102.Image = My.Resources.Images.delete_final
        ButtonTool37.SharedProps.AppearancesSmall.Appearance = Appearance102
        ButtonTool37.SharedProps.Caption = "Delete"
        Appearance103.Image = My.Resources.Images.Help
        ButtonTool38.SharedProps.AppearancesSmall.Appearance = Appearance103
        ButtonTool38.SharedProps.Caption = "Help"
        Appearance1.Image = My.Resources.Images.Save
        ButtonTool39.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool39.SharedProps.Caption = "Save"
        Me.UltraToolbarsManager1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool37, ButtonTool38, ButtonTool39})
        '
        '_CAIRSDetailsForm_Toolbars_Dock_Area_Left
        '
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 4
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 156)
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Left.Margin = New System.Windows.Forms.Padding(2)
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Left.Name = "_CAIRSDetailsForm_Toolbars_Dock_Area_Left"
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(4, 281)
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_CAIRSDetailsForm_Toolbars_Dock_Area_Right
        '
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 4
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(649, 156)
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Right.Margin = New System.Windows.Forms.Padding(2)
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Right.Name = "_CAIRSDetailsForm_Toolbars_Dock_Area_Right"
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(4, 281)
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_CAIRSDetailsForm_Toolbars_Dock_Area_Top
        '
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Top.Margin = New System.Windows.Forms.Padding(2)
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Top.Name = "_CAIRSDetailsForm_Toolbars_Dock_Area_Top"
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(653, 156)
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_CAIRSDetailsForm_Toolbars_Dock_Area_Bottom
        '
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 4
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 437)
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Bottom.Margin = New System.Windows.Forms.Padding(2)
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Bottom.Name = "_CAIRSDetailsForm_Toolbars_Dock_Area_Bottom"
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(653, 4)
        Me._CAIRSDetailsForm_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'grdScriptAssoc
        '
        Appearance4.BackColor = System.Drawing.SystemColors.Window
        Appearance4.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdScriptAssoc.DisplayLayout.Appearance = Appearance4
        Me.grdScriptAssoc.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdScriptAssoc.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance8.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance8.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance8.BorderColor = System.Drawing.SystemColors.Window
        Me.grdScriptAssoc.DisplayLayout.GroupByBox.Appearance = Appearance8
        Appearance7.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdScriptAssoc.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance7
        Me.grdScriptAssoc.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance9.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance9.BackColor2 = System.Drawing.SystemColors.Control
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance9.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdScriptAssoc.DisplayLayout.GroupByBox.PromptAppearance = Appearance9
        Me.grdScriptAssoc.DisplayLayout.MaxColScrollRegions = 1
        Me.grdScriptAssoc.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdScriptAssoc.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.SystemColors.Highlight
        Appearance6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdScriptAssoc.DisplayLayout.Override.ActiveRowAppearance = Appearance6
        Me.grdScriptAssoc.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdScriptAssoc.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance14.BackColor = System.Drawing.SystemColors.Window
        Me.grdScriptAssoc.DisplayLayout.Override.CardAreaAppearance = Appearance14
        Appearance10.BorderColor = System.Drawing.Color.Silver
        Appearance10.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdScriptAssoc.DisplayLayout.Override.CellAppearance = Appearance10
        Me.grdScriptAssoc.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdScriptAssoc.DisplayLayout.Override.CellPadding = 0
        Appearance13.BackColor = System.Drawing.SystemColors.Control
        Appearance13.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance13.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance13.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance13.BorderColor = System.Drawing.SystemColors.Window
        Me.grdScriptAssoc.DisplayLayout.Override.GroupByRowAppearance = Appearance13
        Appearance11.TextHAlignAsString = "Left"
        Me.grdScriptAssoc.DisplayLayout.Override.HeaderAppearance = Appearance11
        Me.grdScriptAssoc.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdScriptAssoc.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance2.BackColor = System.Drawing.SystemColors.Window
        Appearance2.BorderColor = System.Drawing.Color.Silver
        Me.grdScriptAssoc.DisplayLayout.Override.RowAppearance = Appearance2
        Me.grdScriptAssoc.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance15.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdScriptAssoc.DisplayLayout.Override.TemplateAddRowAppearance = Appearance15
        Me.grdScriptAssoc.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdScriptAssoc.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdScriptAssoc.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdScriptAssoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdScriptAssoc.Location = New System.Drawing.Point(4, 156)
        Me.grdScriptAssoc.Name = "grdScriptAssoc"
        Me.grdScriptAssoc.Size = New System.Drawing.Size(645, 281)
        Me.grdScriptAssoc.TabIndex = 20
        Me.grdScriptAssoc.Text = "UltraGrid1"
        '
        'frm_SwitchScriptAssoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(653, 441)
        Me.Controls.Add(Me.grdScriptAssoc)
        Me.Controls.Add(Me._CAIRSDetailsForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._CAIRSDetailsForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._CAIRSDetailsForm_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._CAIRSDetailsForm_Toolbars_Dock_Area_Bottom)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frm_SwitchScriptAssoc"
        Me.Text = "Switch Script Association"
        Me.Controls.SetChildIndex(Me._CAIRSDetailsForm_Toolbars_Dock_Area_Bottom, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsForm_Toolbars_Dock_Area_Top, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsForm_Toolbars_Dock_Area_Right, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsForm_Toolbars_Dock_Area_Left, 0)
        Me.Controls.SetChildIndex(Me.grdScriptAssoc, 0)
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdScriptAssoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _CAIRSDetailsForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _CAIRSDetailsForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _CAIRSDetailsForm_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _CAIRSDetailsForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents grdScriptAssoc As Infragistics.Win.UltraWinGrid.UltraGrid
End Class
