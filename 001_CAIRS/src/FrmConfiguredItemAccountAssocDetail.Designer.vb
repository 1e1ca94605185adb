<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfiguredItemAccountAssocDetail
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
        Me.components = New System.ComponentModel.Container()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim DockableGroupPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("ebb48e91-9c06-413e-9cce-29d9e8920741"))
        Dim DockableControlPane15 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("565ff1b1-10a5-414a-be66-6f446edb9af8"), New System.Guid("c6438dfb-c50d-467d-959f-731cbf6ca0a0"), 0, New System.Guid("ebb48e91-9c06-413e-9cce-29d9e8920741"), 0)
        Dim DockableGroupPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("4ed657b3-acf4-4491-924e-e89de32b4ae5"))
        Dim DockableControlPane16 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("0bebd19f-cfcb-4d40-81a6-71559f181977"), New System.Guid("0582fc87-3a2c-4934-aeb0-c6efa3ef3ad1"), 0, New System.Guid("4ed657b3-acf4-4491-924e-e89de32b4ae5"), 0)
        Dim DockableControlPane17 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3730c94d-fd52-4a31-99f6-c5ffd6b358db"), New System.Guid("0582fc87-3a2c-4934-aeb0-c6efa3ef3ad1"), -1, New System.Guid("4ed657b3-acf4-4491-924e-e89de32b4ae5"), 1)
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("0582fc87-3a2c-4934-aeb0-c6efa3ef3ad1"))
        Dim DockAreaPane9 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("c6438dfb-c50d-467d-959f-731cbf6ca0a0"))
        Me.grpAssigned = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdAssigned = New GridControl()
        Me.srchAssigned = New GridSearchControl()
        Me.grpAdd = New Infragistics.Win.Misc.UltraGroupBox()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdAdd = New GridControl()
        Me.srchAdd = New GridSearchControl()
        Me.expandHelp = New Infragistics.Win.Misc.UltraExpandableGroupBox()
        Me.UltraExpandableGroupBoxPanel1 = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel()
        Me.lblHelp = New Infragistics.Win.Misc.UltraLabel()
        Me.grpAddSets = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grpSetSearch = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdSets = New GridControl()
        Me.srchSets = New GridSearchControl()
        Me.expandHelpSets = New Infragistics.Win.Misc.UltraExpandableGroupBox()
        Me.UltraExpandableGroupBoxPanel2 = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel()
        Me.lblHelpSets = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmConfiguredItemAccountAssocDetailAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpAssigned, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAssigned.SuspendLayout()
        CType(Me.grpAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAdd.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.expandHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.expandHelp.SuspendLayout()
        Me.UltraExpandableGroupBoxPanel1.SuspendLayout()
        CType(Me.grpAddSets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAddSets.SuspendLayout()
        CType(Me.grpSetSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSetSearch.SuspendLayout()
        CType(Me.expandHelpSets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.expandHelpSets.SuspendLayout()
        Me.UltraExpandableGroupBoxPanel2.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.WindowDockingArea4.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAssigned
        '
        Me.grpAssigned.Controls.Add(Me.grdAssigned)
        Me.grpAssigned.Controls.Add(Me.srchAssigned)
        Me.grpAssigned.Location = New System.Drawing.Point(0, 19)
        Me.grpAssigned.Name = "grpAssigned"
        Me.grpAssigned.Size = New System.Drawing.Size(1006, 283)
        Me.grpAssigned.TabIndex = 0
        Me.grpAssigned.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdAssigned
        '
        Me.grdAssigned.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAssigned.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAssigned.Location = New System.Drawing.Point(3, 35)
        Me.grdAssigned.Name = "grdAssigned"
        Me.grdAssigned.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdAssigned.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdAssigned.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAssigned.Size = New System.Drawing.Size(1000, 245)
        Me.grdAssigned.TabIndex = 1
        '
        'srchAssigned
        '
        Me.srchAssigned.BackColor = System.Drawing.SystemColors.Control
        Me.srchAssigned.BannerImage = My.Resources.Images.configured_items_24
        Me.srchAssigned.BannerLabelText = "Related to Account"
        Me.srchAssigned.CustomLinkText = "Next"
        Me.srchAssigned.CustomLinkVisible = False
        Me.srchAssigned.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchAssigned.InitialSearchText = My.Resources.Messages.DPNRRegionCaptionAddNewBox
        Me.srchAssigned.Location = New System.Drawing.Point(3, 0)
        Me.srchAssigned.Name = "srchAssigned"
        Me.srchAssigned.Size = New System.Drawing.Size(1000, 35)
        Me.srchAssigned.TabIndex = 0
        '
        'grpAdd
        '
        Me.grpAdd.Controls.Add(Me.UltraGroupBox1)
        Me.grpAdd.Controls.Add(Me.expandHelp)
        Me.grpAdd.Location = New System.Drawing.Point(0, 19)
        Me.grpAdd.Name = "grpAdd"
        Me.grpAdd.Size = New System.Drawing.Size(1006, 300)
        Me.grpAdd.TabIndex = 1
        Me.grpAdd.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'UltraGroupBox1
        '
        Appearance22.BackColor = System.Drawing.Color.Transparent
        Me.UltraGroupBox1.Appearance = Appearance22
        Me.UltraGroupBox1.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSharpCorners
        Me.UltraGroupBox1.Controls.Add(Me.grdAdd)
        Me.UltraGroupBox1.Controls.Add(Me.srchAdd)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox1.Location = New System.Drawing.Point(3, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(718, 297)
        Me.UltraGroupBox1.TabIndex = 3
        '
        'grdAdd
        '
        Me.grdAdd.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAdd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAdd.Location = New System.Drawing.Point(1, 35)
        Me.grdAdd.Name = "grdAdd"
        Me.grdAdd.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdAdd.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdAdd.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAdd.Size = New System.Drawing.Size(716, 261)
        Me.grdAdd.TabIndex = 1
        '
        'srchAdd
        '
        Me.srchAdd.BackColor = System.Drawing.SystemColors.Control
        Me.srchAdd.BannerImage = My.Resources.Images.Add24
        Me.srchAdd.BannerLabelText = "Search for Items to Add"
        Me.srchAdd.CustomLinkText = "Next"
        Me.srchAdd.CustomLinkVisible = False
        Me.srchAdd.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchAdd.InitialSearchText = My.Resources.Messages.DPNRRegionCaptionAddNewBox
        Me.srchAdd.Location = New System.Drawing.Point(1, 0)
        Me.srchAdd.Name = "srchAdd"
        Me.srchAdd.Size = New System.Drawing.Size(716, 35)
        Me.srchAdd.TabIndex = 0
        '
        'expandHelp
        '
        Me.expandHelp.Controls.Add(Me.UltraExpandableGroupBoxPanel1)
        Me.expandHelp.Dock = System.Windows.Forms.DockStyle.Right
        Me.expandHelp.ExpandedSize = New System.Drawing.Size(282, 297)
        Me.expandHelp.HeaderPosition = Infragistics.Win.Misc.GroupBoxHeaderPosition.LeftOutsideBorder
        Me.expandHelp.Location = New System.Drawing.Point(721, 0)
        Me.expandHelp.Name = "expandHelp"
        Me.expandHelp.Size = New System.Drawing.Size(282, 297)
        Me.expandHelp.TabIndex = 2
        Me.expandHelp.Text = "Instructions for adding items"
        Me.expandHelp.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'UltraExpandableGroupBoxPanel1
        '
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.lblHelp)
        Me.UltraExpandableGroupBoxPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraExpandableGroupBoxPanel1.Location = New System.Drawing.Point(25, 3)
        Me.UltraExpandableGroupBoxPanel1.Name = "UltraExpandableGroupBoxPanel1"
        Me.UltraExpandableGroupBoxPanel1.Size = New System.Drawing.Size(254, 291)
        Me.UltraExpandableGroupBoxPanel1.TabIndex = 0
        '
        'lblHelp
        '
        Appearance23.BackColor = System.Drawing.Color.Transparent
        Me.lblHelp.Appearance = Appearance23
        Me.lblHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHelp.Location = New System.Drawing.Point(0, 0)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(254, 291)
        Me.lblHelp.TabIndex = 0
        '
        'grpAddSets
        '
        Me.grpAddSets.Controls.Add(Me.grpSetSearch)
        Me.grpAddSets.Controls.Add(Me.expandHelpSets)
        Me.grpAddSets.Location = New System.Drawing.Point(0, 19)
        Me.grpAddSets.Name = "grpAddSets"
        Me.grpAddSets.Size = New System.Drawing.Size(1043, 279)
        Me.grpAddSets.TabIndex = 22
        Me.grpAddSets.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grpSetSearch
        '
        Appearance20.BackColor = System.Drawing.Color.Transparent
        Me.grpSetSearch.Appearance = Appearance20
        Me.grpSetSearch.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSharpCorners
        Me.grpSetSearch.Controls.Add(Me.grdSets)
        Me.grpSetSearch.Controls.Add(Me.srchSets)
        Me.grpSetSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSetSearch.Location = New System.Drawing.Point(3, 0)
        Me.grpSetSearch.Name = "grpSetSearch"
        Me.grpSetSearch.Size = New System.Drawing.Size(755, 276)
        Me.grpSetSearch.TabIndex = 3
        '
        'grdSets
        '
        Me.grdSets.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSets.Location = New System.Drawing.Point(1, 35)
        Me.grdSets.Name = "grdSets"
        Me.grdSets.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdSets.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdSets.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSets.Size = New System.Drawing.Size(753, 240)
        Me.grdSets.TabIndex = 1
        '
        'srchSets
        '
        Me.srchSets.BackColor = System.Drawing.SystemColors.Control
        Me.srchSets.BannerImage = My.Resources.Images.Set_Device_24
        Me.srchSets.BannerLabelText = "Search for Sets to Add"
        Me.srchSets.CustomLinkText = "Next"
        Me.srchSets.CustomLinkVisible = False
        Me.srchSets.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchSets.InitialSearchText = My.Resources.Messages.DPNRRegionCaptionAddNewBox
        Me.srchSets.Location = New System.Drawing.Point(1, 0)
        Me.srchSets.Name = "srchSets"
        Me.srchSets.Size = New System.Drawing.Size(753, 35)
        Me.srchSets.TabIndex = 0
        '
        'expandHelpSets
        '
        Me.expandHelpSets.Controls.Add(Me.UltraExpandableGroupBoxPanel2)
        Me.expandHelpSets.Dock = System.Windows.Forms.DockStyle.Right
        Me.expandHelpSets.ExpandedSize = New System.Drawing.Size(282, 276)
        Me.expandHelpSets.HeaderPosition = Infragistics.Win.Misc.GroupBoxHeaderPosition.LeftOutsideBorder
        Me.expandHelpSets.Location = New System.Drawing.Point(758, 0)
        Me.expandHelpSets.Name = "expandHelpSets"
        Me.expandHelpSets.Size = New System.Drawing.Size(282, 276)
        Me.expandHelpSets.TabIndex = 2
        Me.expandHelpSets.Text = "Instructions for adding items"
        Me.expandHelpSets.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'UltraExpandableGroupBoxPanel2
        '
        Me.UltraExpandableGroupBoxPanel2.Controls.Add(Me.lblHelpSets)
        Me.UltraExpandableGroupBoxPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraExpandableGroupBoxPanel2.Location = New System.Drawing.Point(25, 3)
        Me.UltraExpandableGroupBoxPanel2.Name = "UltraExpandableGroupBoxPanel2"
        Me.UltraExpandableGroupBoxPanel2.Size = New System.Drawing.Size(254, 270)
        Me.UltraExpandableGroupBoxPanel2.TabIndex = 0
        '
        'lblHelpSets
        '
        Appearance21.BackColor = System.Drawing.Color.Transparent
        Me.lblHelpSets.Appearance = Appearance21
        Me.lblHelpSets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHelpSets.Location = New System.Drawing.Point(0, 0)
        Me.lblHelpSets.Name = "lblHelpSets"
        Me.lblHelpSets.Size = New System.Drawing.Size(254, 270)
        Me.lblHelpSets.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.VeryFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.VisualStudio2005
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockableGroupPane2.FloatingLocation = New System.Drawing.Point(2046, 227)
        DockableControlPane15.Control = Me.grpAssigned
        DockableControlPane15.OriginalControlBounds = New System.Drawing.Rectangle(349, 78, 465, 234)
        DockableControlPane15.Size = New System.Drawing.Size(100, 73)
        DockableControlPane15.Text = "Items Related to this Account"
        DockableGroupPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane15})
        DockableGroupPane2.Size = New System.Drawing.Size(1006, 302)
        DockableGroupPane2.UnfilledSize = New System.Drawing.Size(100, 100)
        DockableGroupPane3.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableGroupPane3.DockedBefore = New System.Guid("0582fc87-3a2c-4934-aeb0-c6efa3ef3ad1")
        DockableControlPane16.Control = Me.grpAdd
        DockableControlPane16.OriginalControlBounds = New System.Drawing.Rectangle(262, 197, 465, 234)
        DockableControlPane16.Size = New System.Drawing.Size(100, 80)
        DockableControlPane16.Text = "Add Items Pick List"
        DockableControlPane17.Control = Me.grpAddSets
        DockableControlPane17.OriginalControlBounds = New System.Drawing.Rectangle(0, 171, 1043, 304)
        DockableControlPane17.Size = New System.Drawing.Size(100, 100)
        DockableControlPane17.Text = "Add Sets Pick List"
        DockableGroupPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane16, DockableControlPane17})
        DockableGroupPane3.Size = New System.Drawing.Size(1006, 344)
        DockableGroupPane3.UnfilledSize = New System.Drawing.Size(100, 100)
        DockAreaPane8.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(2257, 555)
        DockAreaPane8.Size = New System.Drawing.Size(869, 272)
        DockAreaPane9.FloatingLocation = New System.Drawing.Point(2046, 227)
        DockAreaPane9.Size = New System.Drawing.Size(965, 316)
        DockAreaPane9.UnfilledSize = New System.Drawing.Size(100, 100)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockableGroupPane2, DockableGroupPane3, DockAreaPane8, DockAreaPane9})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredSemiTransparent
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.HotTrackItemWithBorder
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VisualStudio2010
        '
        '_FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaLeft
        '
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaLeft.Name = "_FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaLeft"
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 651)
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaLeft.TabIndex = 2
        '
        '_FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaRight
        '
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaRight.Location = New System.Drawing.Point(1006, 0)
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaRight.Name = "_FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaRight"
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 651)
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaRight.TabIndex = 3
        '
        '_FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaTop
        '
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaTop.Name = "_FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaTop"
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaTop.Size = New System.Drawing.Size(1006, 0)
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaTop.TabIndex = 4
        '
        '_FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaBottom
        '
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 651)
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaBottom.Name = "_FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaBottom"
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1006, 0)
        Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaBottom.TabIndex = 5
        '
        '_FrmConfiguredItemAccountAssocDetailAutoHideControl
        '
        Me._FrmConfiguredItemAccountAssocDetailAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmConfiguredItemAccountAssocDetailAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmConfiguredItemAccountAssocDetailAutoHideControl.Name = "_FrmConfiguredItemAccountAssocDetailAutoHideControl"
        Me._FrmConfiguredItemAccountAssocDetailAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmConfiguredItemAccountAssocDetailAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmConfiguredItemAccountAssocDetailAutoHideControl.TabIndex = 6
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpAssigned)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(1006, 302)
        Me.DockableWindow1.TabIndex = 23
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 307)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(1006, 344)
        Me.WindowDockingArea2.TabIndex = 21
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpAdd)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(1006, 321)
        Me.DockableWindow2.TabIndex = 24
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpAddSets)
        Me.DockableWindow3.Location = New System.Drawing.Point(-10000, 301)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(1043, 300)
        Me.DockableWindow3.TabIndex = 25
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(1043, 300)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(965, 316)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(1006, 307)
        Me.WindowDockingArea4.TabIndex = 22
        '
        'FrmConfiguredItemAccountAssocDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1006, 674)
        Me.Controls.Add(Me._FrmConfiguredItemAccountAssocDetailAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea4)
        Me.Controls.Add(Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmConfiguredItemAccountAssocDetail"
        Me.Text = "FrmConfiguredItemAccountAssocDetail"
        Me.Controls.SetChildIndex(Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea4, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._FrmConfiguredItemAccountAssocDetailAutoHideControl, 0)
        CType(Me.grpAssigned, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAssigned.ResumeLayout(False)
        CType(Me.grpAdd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAdd.ResumeLayout(False)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        CType(Me.expandHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.expandHelp.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel1.ResumeLayout(False)
        CType(Me.grpAddSets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAddSets.ResumeLayout(False)
        CType(Me.grpSetSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSetSearch.ResumeLayout(False)
        CType(Me.expandHelpSets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.expandHelpSets.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel2.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.WindowDockingArea4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpAssigned As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdAssigned As GridControl
    Friend WithEvents srchAssigned As GridSearchControl
    Friend WithEvents grpAdd As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdAdd As GridControl
    Friend WithEvents srchAdd As GridSearchControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmConfiguredItemAccountAssocDetailAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmConfiguredItemAccountAssocDetailUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents expandHelp As Infragistics.Win.Misc.UltraExpandableGroupBox
    Friend WithEvents UltraExpandableGroupBoxPanel1 As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
    Friend WithEvents lblHelp As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpAddSets As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpSetSearch As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdSets As GridControl
    Friend WithEvents srchSets As GridSearchControl
    Friend WithEvents expandHelpSets As Infragistics.Win.Misc.UltraExpandableGroupBox
    Friend WithEvents UltraExpandableGroupBoxPanel2 As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
    Friend WithEvents lblHelpSets As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
