Imports Infragistics.Win.AppStyling
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.AppStyling.Runtime
Imports Infragistics.Shared
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SettingsArchiveDetail
    Inherits CairsMainFormBase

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
        Dim RibbonTab1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("ribbon1")
        Dim RibbonGroup1 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("ribbonGroup1")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ArchiveDetail.Close")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool0 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ButtonTool1")
        Dim ButtonTool00 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("General")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ArchiveDetail.Close")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SettingsArchiveDetail))
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.Frm_SettingsArchiveDetail_Fill_Panel = New System.Windows.Forms.Panel
        Me.amcArchive = New CAIRS.AddModifyDisplayControl
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frm_SettingsArchiveDetail_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager1.Ribbon.Caption = "Archive Detail"
        resources.ApplyResources(RibbonTab1, "RibbonTab1")
        resources.ApplyResources(RibbonGroup1, "RibbonGroup1")
        ButtonTool5.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        RibbonGroup1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5})
        RibbonTab1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {RibbonGroup1})
        Me.UltraToolbarsManager1.Ribbon.NonInheritedRibbonTabs.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonTab() {RibbonTab1})
        Me.UltraToolbarsManager1.Ribbon.TabItemToolbar.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4})
        Me.UltraToolbarsManager1.Ribbon.Visible = True
        Me.UltraToolbarsManager1.ShowFullMenusDelay = 500
        Me.UltraToolbarsManager1.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        Appearance1.Image = My.Resources.Images.Help
        resources.ApplyResources(Appearance1.FontData, "Appearance1.FontData")
        resources.ApplyResources(Appearance1, "Appearance1")
        Appearance1.ForceApplyResources = "FontData|"
        ButtonTool00.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool00.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool00.SharedPropsInternal.Visible = False
        Appearance2.Image = My.Resources.Images.SaveClose_Standard
        resources.ApplyResources(Appearance2.FontData, "Appearance2.FontData")
        resources.ApplyResources(Appearance2, "Appearance2")
        Appearance2.ForceApplyResources = "FontData|"
        ButtonTool6.SharedPropsInternal.AppearancesLarge.Appearance = Appearance2
        resources.ApplyResources(ButtonTool6.SharedPropsInternal, "ButtonTool6.SharedPropsInternal")
        ButtonTool6.ForceApplyResources = "SharedPropsInternal"
        Me.UltraToolbarsManager1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool0, ButtonTool00, ButtonTool1, ButtonTool6})
        '
        'Frm_SettingsArchiveDetail_Fill_Panel
        '
        Me.Frm_SettingsArchiveDetail_Fill_Panel.Controls.Add(Me.amcArchive)
        Me.Frm_SettingsArchiveDetail_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Frm_SettingsArchiveDetail_Fill_Panel, "Frm_SettingsArchiveDetail_Fill_Panel")
        Me.Frm_SettingsArchiveDetail_Fill_Panel.Name = "Frm_SettingsArchiveDetail_Fill_Panel"
        '
        'amcArchive
        '
        Me.amcArchive.BackColor = System.Drawing.Color.White
        Me.amcArchive.BannerImage = Nothing
        Me.amcArchive.BannerLabelText = Nothing
        Me.amcArchive.BannerVisible = False
        Me.amcArchive.Caption = "Address Details"
        resources.ApplyResources(Me.amcArchive, "amcArchive")
        Me.amcArchive.DontRetrieveDropDown = Nothing
        Me.amcArchive.ModelState = Nothing
        Me.amcArchive.Name = "amcArchive"
        Me.amcArchive.ShowBannerCaption = False
        Me.amcArchive.ShowCaption = True
        Me.amcArchive.ShowCardView = True
        Me.amcArchive.ShowImageSelectorOnByteField = True
        '
        '_Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Left
        '
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 8
        resources.ApplyResources(Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Left, "_Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Left")
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Left.Name = "_Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Left"
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Right
        '
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 8
        resources.ApplyResources(Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Right, "_Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Right")
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Right.Name = "_Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Right"
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Top
        '
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Top, "_Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Top")
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Top.Name = "_Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Top"
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Bottom
        '
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 8
        resources.ApplyResources(Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Bottom, "_Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Bottom")
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Bottom.Name = "_Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Bottom"
        Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'Frm_SettingsArchiveDetail
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Frm_SettingsArchiveDetail_Fill_Panel)
        Me.Controls.Add(Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Bottom)
        Me.Name = "Frm_SettingsArchiveDetail"
        Me.Controls.SetChildIndex(Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Bottom, 0)
        Me.Controls.SetChildIndex(Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Top, 0)
        Me.Controls.SetChildIndex(Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Right, 0)
        Me.Controls.SetChildIndex(Me._Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Left, 0)
        Me.Controls.SetChildIndex(Me.Frm_SettingsArchiveDetail_Fill_Panel, 0)
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frm_SettingsArchiveDetail_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.Text = "Archive Detail"

    End Sub
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Frm_SettingsArchiveDetail_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Frm_SettingsArchiveDetail_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents amcArchive As CAIRS.AddModifyDisplayControl
End Class
