Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRejectedCallChargeAccountDetails
    Inherits FrmGenericEditDetails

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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("58ac02d6-2fb0-47cf-baf6-d456f46490c7"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("568cdf9e-67fa-4c00-af05-893c70dcd77e"), New System.Guid("3082d01f-ebd0-4fd5-8ee5-b9d79bb82189"), 0, New System.Guid("58ac02d6-2fb0-47cf-baf6-d456f46490c7"), 0)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("1c769e2b-4767-4ff5-bd1d-efe821c35d91"), New System.Guid("b31720cc-439e-4373-ab52-d6a46f5a0768"), 0, New System.Guid("58ac02d6-2fb0-47cf-baf6-d456f46490c7"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("f8e3721e-bc87-4790-8863-b73362d027a8"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("664dbc03-1f5d-475e-88cf-f80554c95631"), New System.Guid("a0e0247e-4c7f-4247-9aad-7d57935c45fc"), 0, New System.Guid("f8e3721e-bc87-4790-8863-b73362d027a8"), -1)
        Dim DockableGroupPane6 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("ad47a11e-6359-4e11-b090-f59b8320ecbd"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("f8e3721e-bc87-4790-8863-b73362d027a8"), -1)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("dbed0c87-6395-4f69-8743-ad01d7aeeacc"), New System.Guid("0ca44efd-6fde-44d0-81b0-fb7025d12082"), -1, New System.Guid("ad47a11e-6359-4e11-b090-f59b8320ecbd"), -1)
        Dim DockableControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("dda703bd-45b4-409d-b9a0-1f32c4f45016"), New System.Guid("85b86818-60dc-49f4-8004-49038ec88a3e"), -1, New System.Guid("ad47a11e-6359-4e11-b090-f59b8320ecbd"), 1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("b31720cc-439e-4373-ab52-d6a46f5a0768"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("a0e0247e-4c7f-4247-9aad-7d57935c45fc"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("0ca44efd-6fde-44d0-81b0-fb7025d12082"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("3082d01f-ebd0-4fd5-8ee5-b9d79bb82189"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("85b86818-60dc-49f4-8004-49038ec88a3e"))
        Me.amcBilledAssn = New CAIRS.AddModifyDisplayControl
        Me.cntCallAccounts = New CAIRS.AccountManagementForCallNumberControl
        Me.grpCalls = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdCalls = New CAIRS.GridControl
        Me.srchCalls = New CAIRS.GridSearchControl
        Me.grpSets = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdSets = New CAIRS.GridControl
        Me.srchSets = New CAIRS.GridSearchControl
        Me.grpCellPhones = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdCellPhones = New CAIRS.GridControl
        Me.srchCellPhones = New CAIRS.GridSearchControl
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmMissingUnbilledCallRecordAccountDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        CType(Me.grpCalls, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCalls.SuspendLayout()
        CType(Me.grpSets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSets.SuspendLayout()
        CType(Me.grpCellPhones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCellPhones.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.SuspendLayout()
        '
        'amcBilledAssn
        '
        Me.amcBilledAssn.BackColor = System.Drawing.Color.White
        Me.amcBilledAssn.BannerImage = Nothing
        Me.amcBilledAssn.BannerLabelText = Nothing
        Me.amcBilledAssn.BannerVisible = False
        Me.amcBilledAssn.Caption = Nothing
        Me.amcBilledAssn.DefaultCustomDisplayDataset = Nothing
        Me.amcBilledAssn.DontRetrieveDropDown = Nothing
        Me.amcBilledAssn.IsValidateParticularFields = False
        Me.amcBilledAssn.Location = New System.Drawing.Point(0, 19)
        Me.amcBilledAssn.LstLimitFieldVisibility = Nothing
        Me.amcBilledAssn.ModelState = Nothing
        Me.amcBilledAssn.Name = "amcBilledAssn"
        Me.amcBilledAssn.ShowBannerCaption = False
        Me.amcBilledAssn.ShowCaption = False
        Me.amcBilledAssn.ShowCardView = True
        Me.amcBilledAssn.ShowImageSelectorOnByteField = True
        Me.amcBilledAssn.Size = New System.Drawing.Size(240, 146)
        Me.amcBilledAssn.SuspendDisplayCustomizationChangeSaving = False
        Me.amcBilledAssn.TabIndex = 23
        '
        'cntCallAccounts
        '
        Me.cntCallAccounts.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntCallAccounts.Location = New System.Drawing.Point(0, 19)
        Me.cntCallAccounts.Name = "cntCallAccounts"
        Me.cntCallAccounts.Size = New System.Drawing.Size(625, 146)
        Me.cntCallAccounts.TabIndex = 24
        Me.cntCallAccounts.WorkOrderInfo = Nothing
        '
        'grpCalls
        '
        Me.grpCalls.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Style3D
        Me.grpCalls.Controls.Add(Me.grdCalls)
        Me.grpCalls.Controls.Add(Me.srchCalls)
        Me.grpCalls.Location = New System.Drawing.Point(0, 19)
        Me.grpCalls.Name = "grpCalls"
        Me.grpCalls.Size = New System.Drawing.Size(500, 381)
        Me.grpCalls.TabIndex = 21
        Me.grpCalls.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdCalls
        '
        Me.grdCalls.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCalls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCalls.Location = New System.Drawing.Point(1, 35)
        Me.grdCalls.Name = "grdCalls"
        Me.grdCalls.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdCalls.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdCalls.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCalls.Size = New System.Drawing.Size(498, 345)
        Me.grdCalls.TabIndex = 26
        '
        'srchCalls
        '
        Me.srchCalls.BackColor = System.Drawing.SystemColors.Control
        Me.srchCalls.BannerImage = Nothing
        Me.srchCalls.BannerLabelText = ""
        Me.srchCalls.CustomLinkText = "Next"
        Me.srchCalls.CustomLinkVisible = False
        Me.srchCalls.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchCalls.InitialSearchText = "Search"
        Me.srchCalls.Location = New System.Drawing.Point(1, 0)
        Me.srchCalls.Name = "srchCalls"
        Me.srchCalls.Size = New System.Drawing.Size(498, 35)
        Me.srchCalls.TabIndex = 25
        '
        'grpSets
        '
        Me.grpSets.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Style3D
        Me.grpSets.Controls.Add(Me.grdSets)
        Me.grpSets.Controls.Add(Me.srchSets)
        Me.grpSets.Location = New System.Drawing.Point(0, 19)
        Me.grpSets.Name = "grpSets"
        Me.grpSets.Size = New System.Drawing.Size(365, 182)
        Me.grpSets.TabIndex = 22
        Me.grpSets.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdSets
        '
        Me.grdSets.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSets.Location = New System.Drawing.Point(1, 35)
        Me.grdSets.Name = "grdSets"
        Me.grdSets.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdSets.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdSets.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSets.Size = New System.Drawing.Size(363, 146)
        Me.grdSets.TabIndex = 26
        '
        'srchSets
        '
        Me.srchSets.BackColor = System.Drawing.SystemColors.Control
        Me.srchSets.BannerImage = Nothing
        Me.srchSets.BannerLabelText = ""
        Me.srchSets.CustomLinkText = "Next"
        Me.srchSets.CustomLinkVisible = False
        Me.srchSets.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchSets.InitialSearchText = "Search"
        Me.srchSets.Location = New System.Drawing.Point(1, 0)
        Me.srchSets.Name = "srchSets"
        Me.srchSets.Size = New System.Drawing.Size(363, 35)
        Me.srchSets.TabIndex = 25
        '
        'grpCellPhones
        '
        Me.grpCellPhones.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Style3D
        Me.grpCellPhones.Controls.Add(Me.grdCellPhones)
        Me.grpCellPhones.Controls.Add(Me.srchCellPhones)
        Me.grpCellPhones.Location = New System.Drawing.Point(0, 19)
        Me.grpCellPhones.Name = "grpCellPhones"
        Me.grpCellPhones.Size = New System.Drawing.Size(365, 175)
        Me.grpCellPhones.TabIndex = 23
        Me.grpCellPhones.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdCellPhones
        '
        Me.grdCellPhones.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCellPhones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCellPhones.Location = New System.Drawing.Point(1, 35)
        Me.grdCellPhones.Name = "grdCellPhones"
        Me.grdCellPhones.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdCellPhones.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdCellPhones.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCellPhones.Size = New System.Drawing.Size(363, 139)
        Me.grdCellPhones.TabIndex = 26
        '
        'srchCellPhones
        '
        Me.srchCellPhones.BackColor = System.Drawing.SystemColors.Control
        Me.srchCellPhones.BannerImage = Nothing
        Me.srchCellPhones.BannerLabelText = ""
        Me.srchCellPhones.CustomLinkText = "Next"
        Me.srchCellPhones.CustomLinkVisible = False
        Me.srchCellPhones.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchCellPhones.InitialSearchText = "Search"
        Me.srchCellPhones.Location = New System.Drawing.Point(1, 0)
        Me.srchCellPhones.Name = "srchCellPhones"
        Me.srchCellPhones.Size = New System.Drawing.Size(363, 35)
        Me.srchCellPhones.TabIndex = 25
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.VeryFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.VerticalSmart
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.VerticalSplit
        DockAreaPane1.DockedBefore = New System.Guid("f8e3721e-bc87-4790-8863-b73362d027a8")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(2986, 179)
        DockableControlPane2.Control = Me.amcBilledAssn
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(607, 243, 212, 104)
        DockableControlPane2.Size = New System.Drawing.Size(44, 100)
        DockableControlPane2.Text = "Extension"
        DockableControlPane5.Control = Me.cntCallAccounts
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(350, 387, 438, 141)
        DockableControlPane5.Size = New System.Drawing.Size(115, 100)
        DockableControlPane5.Text = "Accounts for Calls"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableControlPane5})
        DockAreaPane1.Size = New System.Drawing.Size(870, 165)
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.VerticalSplit
        DockAreaPane2.DockedBefore = New System.Guid("b31720cc-439e-4373-ab52-d6a46f5a0768")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2727, 632)
        DockableControlPane3.Control = Me.grpCalls
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(69, 217, 499, 155)
        DockableControlPane3.Size = New System.Drawing.Size(115, 100)
        DockableControlPane3.Text = "Imported Charges"
        DockableControlPane4.Control = Me.grpSets
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(153, 56, 499, 155)
        DockableControlPane4.Size = New System.Drawing.Size(84, 100)
        DockableControlPane4.Text = "Sets"
        DockableControlPane7.Control = Me.grpCellPhones
        DockableControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(253, 106, 365, 381)
        DockableControlPane7.Size = New System.Drawing.Size(100, 97)
        DockableControlPane7.Text = "Cell Phones"
        DockableGroupPane6.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4, DockableControlPane7})
        DockableGroupPane6.SelectedTabIndex = 1
        DockableGroupPane6.Size = New System.Drawing.Size(84, 100)
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3, DockableGroupPane6})
        DockAreaPane2.SelectedTabIndex = 1
        DockAreaPane2.Size = New System.Drawing.Size(870, 400)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(855, 240)
        DockAreaPane3.DockedBefore = New System.Guid("a0e0247e-4c7f-4247-9aad-7d57935c45fc")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(2986, 179)
        DockAreaPane3.Size = New System.Drawing.Size(414, 165)
        DockAreaPane4.DockedBefore = New System.Guid("0ca44efd-6fde-44d0-81b0-fb7025d12082")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(2727, 632)
        DockAreaPane4.Size = New System.Drawing.Size(479, 240)
        DockAreaPane5.DockedBefore = New System.Guid("3082d01f-ebd0-4fd5-8ee5-b9d79bb82189")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(2879, 425)
        DockAreaPane5.Size = New System.Drawing.Size(461, 285)
        DockAreaPane6.DockedBefore = New System.Guid("85b86818-60dc-49f4-8004-49038ec88a3e")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(2970, 221)
        DockAreaPane6.Size = New System.Drawing.Size(321, 234)
        DockAreaPane6.UnfilledSize = New System.Drawing.Size(855, 234)
        DockAreaPane7.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(3294, 258)
        DockAreaPane7.Size = New System.Drawing.Size(308, 311)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.Classic
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.SquareTab
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.[Default]
        '
        '_FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaLeft
        '
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaLeft.Name = "_FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaLeft"
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 570)
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaLeft.TabIndex = 0
        '
        '_FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaRight
        '
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(870, 0)
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaRight.Name = "_FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaRight"
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 570)
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaRight.TabIndex = 1
        '
        '_FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaTop
        '
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaTop.Name = "_FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaTop"
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(870, 0)
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaTop.TabIndex = 2
        '
        '_FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaBottom
        '
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 570)
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaBottom.Name = "_FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaBottom"
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(870, 0)
        Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaBottom.TabIndex = 3
        '
        '_FrmMissingUnbilledCallRecordAccountDetailsAutoHideControl
        '
        Me._FrmMissingUnbilledCallRecordAccountDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmMissingUnbilledCallRecordAccountDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmMissingUnbilledCallRecordAccountDetailsAutoHideControl.Name = "_FrmMissingUnbilledCallRecordAccountDetailsAutoHideControl"
        Me._FrmMissingUnbilledCallRecordAccountDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmMissingUnbilledCallRecordAccountDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmMissingUnbilledCallRecordAccountDetailsAutoHideControl.TabIndex = 4
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(870, 170)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.amcBilledAssn)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(240, 165)
        Me.DockableWindow1.TabIndex = 21
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.cntCallAccounts)
        Me.DockableWindow2.Location = New System.Drawing.Point(245, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(625, 165)
        Me.DockableWindow2.TabIndex = 22
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 170)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(870, 400)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpCalls)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(500, 400)
        Me.DockableWindow3.TabIndex = 23
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpSets)
        Me.DockableWindow4.Location = New System.Drawing.Point(505, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(365, 201)
        Me.DockableWindow4.TabIndex = 24
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpCellPhones)
        Me.DockableWindow5.Location = New System.Drawing.Point(505, 206)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(365, 194)
        Me.DockableWindow5.TabIndex = 25
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(414, 165)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(479, 240)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 170)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(461, 285)
        Me.WindowDockingArea4.TabIndex = 22
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(321, 234)
        Me.WindowDockingArea7.TabIndex = 23
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(308, 311)
        Me.WindowDockingArea8.TabIndex = 0
        '
        'FrmRejectedCallChargeAccountDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(870, 593)
        Me.Controls.Add(Me._FrmMissingUnbilledCallRecordAccountDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmRejectedCallChargeAccountDetails"
        Me.Text = "Rejected Call Charge Account"
        Me.Controls.SetChildIndex(Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._FrmMissingUnbilledCallRecordAccountDetailsAutoHideControl, 0)
        CType(Me.grpCalls, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCalls.ResumeLayout(False)
        CType(Me.grpSets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSets.ResumeLayout(False)
        CType(Me.grpCellPhones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCellPhones.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmMissingUnbilledCallRecordAccountDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmMissingUnbilledCallRecordAccountDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents grpCalls As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdCalls As CAIRS.GridControl
    Friend WithEvents srchCalls As CAIRS.GridSearchControl
    Friend WithEvents grpSets As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdSets As CAIRS.GridControl
    Friend WithEvents srchSets As CAIRS.GridSearchControl
    Friend WithEvents cntCallAccounts As CAIRS.AccountManagementForCallNumberControl
    Friend WithEvents amcBilledAssn As CAIRS.AddModifyDisplayControl
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpCellPhones As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdCellPhones As CAIRS.GridControl
    Friend WithEvents srchCellPhones As CAIRS.GridSearchControl
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
