<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SettingsSiteDetails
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
        Dim ribbonTab1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("ribbon1", "File")
        Dim ribbonGroup1 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("ribbonGroup1", "Actions")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Site.INSERT", "")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save1")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Site.INSERT", "")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save1")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save  Delete")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save  New")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.Frm_SettingsSiteDetails_Fill_Panel = New System.Windows.Forms.Panel
        Me.amcSite = New CAIRS.AddModifyDisplayControl
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.Frm_SettingsSiteDetails_Fill_Panel.SuspendLayout()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frm_SettingsSiteDetails_Fill_Panel
        '
        Me.Frm_SettingsSiteDetails_Fill_Panel.Controls.Add(Me.amcSite)
        Me.Frm_SettingsSiteDetails_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frm_SettingsSiteDetails_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Frm_SettingsSiteDetails_Fill_Panel.Location = New System.Drawing.Point(4, 148)
        Me.Frm_SettingsSiteDetails_Fill_Panel.Name = "Frm_SettingsSiteDetails_Fill_Panel"
        Me.Frm_SettingsSiteDetails_Fill_Panel.Size = New System.Drawing.Size(500, 341)
        Me.Frm_SettingsSiteDetails_Fill_Panel.TabIndex = 0
        '
        'amcSite
        '
        Me.amcSite.BackColor = System.Drawing.Color.White
        Me.amcSite.Caption = Nothing
        Me.amcSite.DisplayData = Nothing
        Me.amcSite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcSite.Location = New System.Drawing.Point(0, 0)
        Me.amcSite.ModelState = Nothing
        Me.amcSite.Name = "amcSite"
        Me.amcSite.Size = New System.Drawing.Size(500, 341)
        Me.amcSite.TabIndex = 18
        '
        '_Frm_SettingsSiteDetails_Toolbars_Dock_Area_Left
        '
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 4
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 148)
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Left.Name = "_Frm_SettingsSiteDetails_Toolbars_Dock_Area_Left"
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(4, 341)
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager1.Ribbon.ApplicationMenuButtonImage = My.Resources.Images.cairs_logo_sprees___32
        Me.UltraToolbarsManager1.Ribbon.Caption = "System Site Details"
        ribbonGroup1.Key = "ribbonGroup1"
        StateButtonTool2.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ribbonGroup1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool2, ButtonTool1})
        ribbonTab1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {ribbonGroup1})
        ribbonTab1.Key = "ribbon1"
        Me.UltraToolbarsManager1.Ribbon.NonInheritedRibbonTabs.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonTab() {ribbonTab1})
        Me.UltraToolbarsManager1.Ribbon.QuickAccessToolbar.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2})
        Me.UltraToolbarsManager1.Ribbon.TabItemToolbar.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool13})
        Me.UltraToolbarsManager1.Ribbon.Visible = True
        Appearance1.Image = My.Resources.Images.Save_1
        StateButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance1
        StateButtonTool1.SharedProps.Caption = "Save && Close"
        Appearance2.Image = My.Resources.Images.Help
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool4.SharedProps.Caption = "Help"
        Appearance3.Image = My.Resources.Images.Save
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool6.SharedProps.Caption = "Save"
        ButtonTool10.SharedProps.Caption = "Save & Delete"
        Appearance4.Image = My.Resources.Images.Save_New
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool11.SharedProps.Caption = "Save & New"
        Appearance5.Image = My.Resources.Images.delete_final
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool12.SharedProps.Caption = "Delete"
        Me.UltraToolbarsManager1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, ButtonTool4, ButtonTool6, ButtonTool10, ButtonTool11, ButtonTool12})
        '
        '_Frm_SettingsSiteDetails_Toolbars_Dock_Area_Right
        '
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 4
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(504, 148)
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Right.Name = "_Frm_SettingsSiteDetails_Toolbars_Dock_Area_Right"
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(4, 341)
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_Frm_SettingsSiteDetails_Toolbars_Dock_Area_Top
        '
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Top.Name = "_Frm_SettingsSiteDetails_Toolbars_Dock_Area_Top"
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(508, 148)
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_Frm_SettingsSiteDetails_Toolbars_Dock_Area_Bottom
        '
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 4
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 489)
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Bottom.Name = "_Frm_SettingsSiteDetails_Toolbars_Dock_Area_Bottom"
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(508, 4)
        Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'Frm_SettingsSiteDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(508, 493)
        Me.Controls.Add(Me.Frm_SettingsSiteDetails_Fill_Panel)
        Me.Controls.Add(Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._Frm_SettingsSiteDetails_Toolbars_Dock_Area_Bottom)
        Me.Name = "Frm_SettingsSiteDetails"
        Me.Text = "Frm_SettingsSiteDetails"
        Me.Frm_SettingsSiteDetails_Fill_Panel.ResumeLayout(False)
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Frm_SettingsSiteDetails_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _Frm_SettingsSiteDetails_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Frm_SettingsSiteDetails_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Frm_SettingsSiteDetails_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Frm_SettingsSiteDetails_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents amcSite As CAIRS.AddModifyDisplayControl
End Class
