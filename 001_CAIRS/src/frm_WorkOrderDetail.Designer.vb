Partial Class frm_WorkOrderDetail
    Inherits FrmGenericEditDetails


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab11 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab12 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab13 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_WorkOrderDetail))
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("a39e456f-c383-4226-a9df-b8953c604f4a"))
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("ce5278e5-5933-4516-bfe9-5fcd845cc631"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("a39e456f-c383-4226-a9df-b8953c604f4a"), -1)
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("1526161a-0506-48b6-a5a7-239074fb18a5"), New System.Guid("25ebd0b2-8d77-4024-b52a-e084209b40a0"), 0, New System.Guid("ce5278e5-5933-4516-bfe9-5fcd845cc631"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("082ba3b0-aafb-4a01-a72e-3a94233ed594"), New System.Guid("ad23ccff-df75-47bb-abc6-aa746ec09fe5"), 0, New System.Guid("ce5278e5-5933-4516-bfe9-5fcd845cc631"), 1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("6475a3a7-510c-4a53-9539-d5ecd0b2261e"), New System.Guid("e33b6a3b-7fae-45c6-8df5-a074f70b24d8"), -1, New System.Guid("a39e456f-c383-4226-a9df-b8953c604f4a"), 1)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("5b16efa4-eb31-4214-a872-c5e90420c969"), New System.Guid("618d7edb-e452-4cdb-8029-9a8f93804764"), -1, New System.Guid("a39e456f-c383-4226-a9df-b8953c604f4a"), 1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("e52b2194-5660-4c99-9bad-1e10fe762563"))
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("246a5a9d-947f-40c1-b7be-16a7a1efaff6"), New System.Guid("c231c70b-cc15-425b-9fd7-e3030b1c8f3c"), 0, New System.Guid("e52b2194-5660-4c99-9bad-1e10fe762563"), 0)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("42702958-acff-4865-ab63-96822131de49"))
        Dim DockableGroupPane2 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("b93def15-1e90-4327-974d-5c64fdea1e91"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("42702958-acff-4865-ab63-96822131de49"), -1)
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("99fba96e-5adf-4ef0-854a-3bf73b92605d"), New System.Guid("1af1edba-f1e7-469b-b534-2a81ee4f4a3d"), -1, New System.Guid("b93def15-1e90-4327-974d-5c64fdea1e91"), -1)
        Dim DockableControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("7653c46b-a43f-4c01-a8d8-6e42934cc45d"), New System.Guid("14af0f5d-cef6-410b-b202-2d2afd654c83"), -1, New System.Guid("b93def15-1e90-4327-974d-5c64fdea1e91"), -1)
        Dim DockableControlPane8 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("21f29919-5e81-443e-9c43-fafc632228e9"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("b93def15-1e90-4327-974d-5c64fdea1e91"), -1)
        Dim DockableControlPane9 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("aea176a8-68ad-41b1-9062-cc917cd90207"), New System.Guid("bf0ec504-0e7a-4fc3-88b2-b8ff95fbab9f"), -1, New System.Guid("42702958-acff-4865-ab63-96822131de49"), -1)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("c231c70b-cc15-425b-9fd7-e3030b1c8f3c"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("25ebd0b2-8d77-4024-b52a-e084209b40a0"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("e33b6a3b-7fae-45c6-8df5-a074f70b24d8"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("618d7edb-e452-4cdb-8029-9a8f93804764"))
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("ad23ccff-df75-47bb-abc6-aa746ec09fe5"))
        Dim DockAreaPane9 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("1af1edba-f1e7-469b-b534-2a81ee4f4a3d"))
        Dim DockAreaPane10 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("14af0f5d-cef6-410b-b202-2d2afd654c83"))
        Dim DockAreaPane11 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("bf0ec504-0e7a-4fc3-88b2-b8ff95fbab9f"))
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcSetDevice = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcSubscriber = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcCircuit = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcAccount = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcCellPhone = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcAuthCode = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcGeneralTask = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl8 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcLandRadio = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl9 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcAS5300Set = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl10 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcCiscoSet = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl11 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.amcHardware = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl12 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraTabPageControl13 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.CtlWorkOrderInfo1 = New CAIRS.ctlWorkOrderInfo()
        Me.utxPortalRequest = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.amcWorkOrder1 = New CAIRS.AddModifyDisplayControl()
        Me.amcWorkOrder2 = New CAIRS.AddModifyDisplayControl()
        Me.utxDescription = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cntEquipmentAndServices = New CAIRS.EquipmentOrServicesControl()
        Me.CtlWorkOrderNotes1 = New CAIRS.ctlWorkOrderNotes()
        Me.WorkCenterTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.grpComponents = New Infragistics.Win.Misc.UltraGroupBox()
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.grpComponentViewOptions = New Infragistics.Win.Misc.UltraGroupBox()
        Me.chkComponentListView = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.ilWorkOrder = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.UltraFlowLayoutManager1 = New Infragistics.Win.Misc.UltraFlowLayoutManager(Me.components)
        Me.UltraExplorerBarContainerControl1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.UltraExplorerBarContainerControl2 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow7 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow8 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow9 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea10 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea11 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea12 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.amcStandardSetDevice = New CAIRS.AddModifyDisplayControl()
        Me.amcBulkImportProject = New CAIRS.AddModifyDisplayControl()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.UltraTabPageControl5.SuspendLayout()
        Me.UltraTabPageControl6.SuspendLayout()
        Me.UltraTabPageControl7.SuspendLayout()
        Me.UltraTabPageControl8.SuspendLayout()
        Me.UltraTabPageControl9.SuspendLayout()
        Me.UltraTabPageControl10.SuspendLayout()
        Me.UltraTabPageControl11.SuspendLayout()
        Me.UltraTabPageControl12.SuspendLayout()
        Me.UltraTabPageControl13.SuspendLayout()
        CType(Me.utxPortalRequest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.utxDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpComponents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpComponents.SuspendLayout()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        CType(Me.grpComponentViewOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpComponentViewOptions.SuspendLayout()
        CType(Me.UltraFlowLayoutManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.WindowDockingArea6.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.DockableWindow7.SuspendLayout()
        Me.DockableWindow8.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow9.SuspendLayout()
        Me.WindowDockingArea10.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.amcSetDevice)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(565, 188)
        '
        'amcSetDevice
        '
        Me.amcSetDevice.AutoScroll = True
        Me.amcSetDevice.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcSetDevice.BackColor = System.Drawing.Color.White
        Me.amcSetDevice.BannerImage = Nothing
        Me.amcSetDevice.BannerLabelText = Nothing
        Me.amcSetDevice.BannerVisible = False
        Me.amcSetDevice.Caption = Nothing
        Me.amcSetDevice.DefaultCustomDisplayDataset = Nothing
        Me.amcSetDevice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcSetDevice.DontRetrieveDropDown = Nothing
        Me.amcSetDevice.IsValidateParticularFields = False
        Me.amcSetDevice.Location = New System.Drawing.Point(0, 0)
        Me.amcSetDevice.LstLimitFieldVisibility = Nothing
        Me.amcSetDevice.Margin = New System.Windows.Forms.Padding(4)
        Me.amcSetDevice.MetaEditManager = Nothing
        Me.amcSetDevice.ModelState = Nothing
        Me.amcSetDevice.Name = "amcSetDevice"
        Me.amcSetDevice.ShowBannerCaption = False
        Me.amcSetDevice.ShowCaption = True
        Me.amcSetDevice.ShowCardView = True
        Me.amcSetDevice.ShowImageSelectorOnByteField = True
        Me.amcSetDevice.Size = New System.Drawing.Size(565, 188)
        Me.amcSetDevice.SkipLoadIndicator = False
        Me.amcSetDevice.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSetDevice.TabIndex = 0
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.amcSubscriber)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(565, 188)
        '
        'amcSubscriber
        '
        Me.amcSubscriber.AutoScroll = True
        Me.amcSubscriber.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcSubscriber.BackColor = System.Drawing.Color.White
        Me.amcSubscriber.BannerImage = Nothing
        Me.amcSubscriber.BannerLabelText = Nothing
        Me.amcSubscriber.BannerVisible = False
        Me.amcSubscriber.Caption = Nothing
        Me.amcSubscriber.DefaultCustomDisplayDataset = Nothing
        Me.amcSubscriber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcSubscriber.DontRetrieveDropDown = Nothing
        Me.amcSubscriber.IsValidateParticularFields = False
        Me.amcSubscriber.Location = New System.Drawing.Point(0, 0)
        Me.amcSubscriber.LstLimitFieldVisibility = Nothing
        Me.amcSubscriber.Margin = New System.Windows.Forms.Padding(4)
        Me.amcSubscriber.MetaEditManager = Nothing
        Me.amcSubscriber.ModelState = Nothing
        Me.amcSubscriber.Name = "amcSubscriber"
        Me.amcSubscriber.ShowBannerCaption = False
        Me.amcSubscriber.ShowCaption = True
        Me.amcSubscriber.ShowCardView = True
        Me.amcSubscriber.ShowImageSelectorOnByteField = True
        Me.amcSubscriber.Size = New System.Drawing.Size(565, 188)
        Me.amcSubscriber.SkipLoadIndicator = False
        Me.amcSubscriber.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSubscriber.TabIndex = 0
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.amcCircuit)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(565, 188)
        '
        'amcCircuit
        '
        Me.amcCircuit.AutoScroll = True
        Me.amcCircuit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcCircuit.BackColor = System.Drawing.Color.White
        Me.amcCircuit.BannerImage = Nothing
        Me.amcCircuit.BannerLabelText = Nothing
        Me.amcCircuit.BannerVisible = False
        Me.amcCircuit.Caption = Nothing
        Me.amcCircuit.DefaultCustomDisplayDataset = Nothing
        Me.amcCircuit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcCircuit.DontRetrieveDropDown = Nothing
        Me.amcCircuit.IsValidateParticularFields = False
        Me.amcCircuit.Location = New System.Drawing.Point(0, 0)
        Me.amcCircuit.LstLimitFieldVisibility = Nothing
        Me.amcCircuit.Margin = New System.Windows.Forms.Padding(4)
        Me.amcCircuit.MetaEditManager = Nothing
        Me.amcCircuit.ModelState = Nothing
        Me.amcCircuit.Name = "amcCircuit"
        Me.amcCircuit.ShowBannerCaption = False
        Me.amcCircuit.ShowCaption = True
        Me.amcCircuit.ShowCardView = True
        Me.amcCircuit.ShowImageSelectorOnByteField = True
        Me.amcCircuit.Size = New System.Drawing.Size(565, 188)
        Me.amcCircuit.SkipLoadIndicator = False
        Me.amcCircuit.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCircuit.TabIndex = 0
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.amcAccount)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(565, 188)
        '
        'amcAccount
        '
        Me.amcAccount.AutoScroll = True
        Me.amcAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcAccount.BackColor = System.Drawing.Color.White
        Me.amcAccount.BannerImage = Nothing
        Me.amcAccount.BannerLabelText = Nothing
        Me.amcAccount.BannerVisible = False
        Me.amcAccount.Caption = Nothing
        Me.amcAccount.DefaultCustomDisplayDataset = Nothing
        Me.amcAccount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcAccount.DontRetrieveDropDown = Nothing
        Me.amcAccount.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcAccount.IsValidateParticularFields = False
        Me.amcAccount.Location = New System.Drawing.Point(0, 0)
        Me.amcAccount.LstLimitFieldVisibility = Nothing
        Me.amcAccount.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.amcAccount.MetaEditManager = Nothing
        Me.amcAccount.ModelState = Nothing
        Me.amcAccount.Name = "amcAccount"
        Me.amcAccount.ShowBannerCaption = False
        Me.amcAccount.ShowCaption = True
        Me.amcAccount.ShowCardView = True
        Me.amcAccount.ShowImageSelectorOnByteField = True
        Me.amcAccount.Size = New System.Drawing.Size(565, 188)
        Me.amcAccount.SkipLoadIndicator = False
        Me.amcAccount.SuspendDisplayCustomizationChangeSaving = False
        Me.amcAccount.TabIndex = 0
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.amcCellPhone)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(565, 188)
        '
        'amcCellPhone
        '
        Me.amcCellPhone.AutoScroll = True
        Me.amcCellPhone.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcCellPhone.BackColor = System.Drawing.Color.White
        Me.amcCellPhone.BannerImage = Nothing
        Me.amcCellPhone.BannerLabelText = Nothing
        Me.amcCellPhone.BannerVisible = False
        Me.amcCellPhone.Caption = Nothing
        Me.amcCellPhone.DefaultCustomDisplayDataset = Nothing
        Me.amcCellPhone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcCellPhone.DontRetrieveDropDown = Nothing
        Me.amcCellPhone.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcCellPhone.IsValidateParticularFields = False
        Me.amcCellPhone.Location = New System.Drawing.Point(0, 0)
        Me.amcCellPhone.LstLimitFieldVisibility = Nothing
        Me.amcCellPhone.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.amcCellPhone.MetaEditManager = Nothing
        Me.amcCellPhone.ModelState = Nothing
        Me.amcCellPhone.Name = "amcCellPhone"
        Me.amcCellPhone.ShowBannerCaption = False
        Me.amcCellPhone.ShowCaption = True
        Me.amcCellPhone.ShowCardView = True
        Me.amcCellPhone.ShowImageSelectorOnByteField = True
        Me.amcCellPhone.Size = New System.Drawing.Size(565, 188)
        Me.amcCellPhone.SkipLoadIndicator = False
        Me.amcCellPhone.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCellPhone.TabIndex = 0
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.amcAuthCode)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(565, 188)
        '
        'amcAuthCode
        '
        Me.amcAuthCode.AutoScroll = True
        Me.amcAuthCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcAuthCode.BackColor = System.Drawing.Color.White
        Me.amcAuthCode.BannerImage = Nothing
        Me.amcAuthCode.BannerLabelText = Nothing
        Me.amcAuthCode.BannerVisible = False
        Me.amcAuthCode.Caption = Nothing
        Me.amcAuthCode.DefaultCustomDisplayDataset = Nothing
        Me.amcAuthCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcAuthCode.DontRetrieveDropDown = Nothing
        Me.amcAuthCode.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcAuthCode.IsValidateParticularFields = False
        Me.amcAuthCode.Location = New System.Drawing.Point(0, 0)
        Me.amcAuthCode.LstLimitFieldVisibility = Nothing
        Me.amcAuthCode.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.amcAuthCode.MetaEditManager = Nothing
        Me.amcAuthCode.ModelState = Nothing
        Me.amcAuthCode.Name = "amcAuthCode"
        Me.amcAuthCode.ShowBannerCaption = False
        Me.amcAuthCode.ShowCaption = True
        Me.amcAuthCode.ShowCardView = True
        Me.amcAuthCode.ShowImageSelectorOnByteField = True
        Me.amcAuthCode.Size = New System.Drawing.Size(565, 188)
        Me.amcAuthCode.SkipLoadIndicator = False
        Me.amcAuthCode.SuspendDisplayCustomizationChangeSaving = False
        Me.amcAuthCode.TabIndex = 0
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.amcGeneralTask)
        Me.UltraTabPageControl7.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        Me.UltraTabPageControl7.Size = New System.Drawing.Size(565, 188)
        '
        'amcGeneralTask
        '
        Me.amcGeneralTask.AutoScroll = True
        Me.amcGeneralTask.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcGeneralTask.BackColor = System.Drawing.Color.White
        Me.amcGeneralTask.BannerImage = Nothing
        Me.amcGeneralTask.BannerLabelText = Nothing
        Me.amcGeneralTask.BannerVisible = False
        Me.amcGeneralTask.Caption = Nothing
        Me.amcGeneralTask.DefaultCustomDisplayDataset = Nothing
        Me.amcGeneralTask.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcGeneralTask.DontRetrieveDropDown = Nothing
        Me.amcGeneralTask.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcGeneralTask.IsValidateParticularFields = False
        Me.amcGeneralTask.Location = New System.Drawing.Point(0, 0)
        Me.amcGeneralTask.LstLimitFieldVisibility = Nothing
        Me.amcGeneralTask.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.amcGeneralTask.MetaEditManager = Nothing
        Me.amcGeneralTask.ModelState = Nothing
        Me.amcGeneralTask.Name = "amcGeneralTask"
        Me.amcGeneralTask.ShowBannerCaption = False
        Me.amcGeneralTask.ShowCaption = True
        Me.amcGeneralTask.ShowCardView = True
        Me.amcGeneralTask.ShowImageSelectorOnByteField = True
        Me.amcGeneralTask.Size = New System.Drawing.Size(565, 188)
        Me.amcGeneralTask.SkipLoadIndicator = False
        Me.amcGeneralTask.SuspendDisplayCustomizationChangeSaving = False
        Me.amcGeneralTask.TabIndex = 0
        '
        'UltraTabPageControl8
        '
        Me.UltraTabPageControl8.Controls.Add(Me.amcLandRadio)
        Me.UltraTabPageControl8.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl8.Name = "UltraTabPageControl8"
        Me.UltraTabPageControl8.Size = New System.Drawing.Size(565, 188)
        '
        'amcLandRadio
        '
        Me.amcLandRadio.AutoScroll = True
        Me.amcLandRadio.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcLandRadio.BackColor = System.Drawing.Color.White
        Me.amcLandRadio.BannerImage = Nothing
        Me.amcLandRadio.BannerLabelText = Nothing
        Me.amcLandRadio.BannerVisible = False
        Me.amcLandRadio.Caption = Nothing
        Me.amcLandRadio.DefaultCustomDisplayDataset = Nothing
        Me.amcLandRadio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcLandRadio.DontRetrieveDropDown = Nothing
        Me.amcLandRadio.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcLandRadio.IsValidateParticularFields = False
        Me.amcLandRadio.Location = New System.Drawing.Point(0, 0)
        Me.amcLandRadio.LstLimitFieldVisibility = Nothing
        Me.amcLandRadio.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.amcLandRadio.MetaEditManager = Nothing
        Me.amcLandRadio.ModelState = Nothing
        Me.amcLandRadio.Name = "amcLandRadio"
        Me.amcLandRadio.ShowBannerCaption = False
        Me.amcLandRadio.ShowCaption = True
        Me.amcLandRadio.ShowCardView = True
        Me.amcLandRadio.ShowImageSelectorOnByteField = True
        Me.amcLandRadio.Size = New System.Drawing.Size(565, 188)
        Me.amcLandRadio.SkipLoadIndicator = False
        Me.amcLandRadio.SuspendDisplayCustomizationChangeSaving = False
        Me.amcLandRadio.TabIndex = 1
        '
        'UltraTabPageControl9
        '
        Me.UltraTabPageControl9.Controls.Add(Me.amcAS5300Set)
        Me.UltraTabPageControl9.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl9.Name = "UltraTabPageControl9"
        Me.UltraTabPageControl9.Size = New System.Drawing.Size(565, 188)
        '
        'amcAS5300Set
        '
        Me.amcAS5300Set.AutoScroll = True
        Me.amcAS5300Set.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcAS5300Set.BackColor = System.Drawing.Color.White
        Me.amcAS5300Set.BannerImage = Nothing
        Me.amcAS5300Set.BannerLabelText = Nothing
        Me.amcAS5300Set.BannerVisible = False
        Me.amcAS5300Set.Caption = Nothing
        Me.amcAS5300Set.DefaultCustomDisplayDataset = Nothing
        Me.amcAS5300Set.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcAS5300Set.DontRetrieveDropDown = Nothing
        Me.amcAS5300Set.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcAS5300Set.IsValidateParticularFields = False
        Me.amcAS5300Set.Location = New System.Drawing.Point(0, 0)
        Me.amcAS5300Set.LstLimitFieldVisibility = Nothing
        Me.amcAS5300Set.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.amcAS5300Set.MetaEditManager = Nothing
        Me.amcAS5300Set.ModelState = Nothing
        Me.amcAS5300Set.Name = "amcAS5300Set"
        Me.amcAS5300Set.ShowBannerCaption = False
        Me.amcAS5300Set.ShowCaption = True
        Me.amcAS5300Set.ShowCardView = True
        Me.amcAS5300Set.ShowImageSelectorOnByteField = True
        Me.amcAS5300Set.Size = New System.Drawing.Size(565, 188)
        Me.amcAS5300Set.SkipLoadIndicator = False
        Me.amcAS5300Set.SuspendDisplayCustomizationChangeSaving = False
        Me.amcAS5300Set.TabIndex = 2
        '
        'UltraTabPageControl10
        '
        Me.UltraTabPageControl10.Controls.Add(Me.amcCiscoSet)
        Me.UltraTabPageControl10.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl10.Name = "UltraTabPageControl10"
        Me.UltraTabPageControl10.Size = New System.Drawing.Size(565, 188)
        '
        'amcCiscoSet
        '
        Me.amcCiscoSet.AutoScroll = True
        Me.amcCiscoSet.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcCiscoSet.BackColor = System.Drawing.Color.White
        Me.amcCiscoSet.BannerImage = Nothing
        Me.amcCiscoSet.BannerLabelText = Nothing
        Me.amcCiscoSet.BannerVisible = False
        Me.amcCiscoSet.Caption = Nothing
        Me.amcCiscoSet.DefaultCustomDisplayDataset = Nothing
        Me.amcCiscoSet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcCiscoSet.DontRetrieveDropDown = Nothing
        Me.amcCiscoSet.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcCiscoSet.IsValidateParticularFields = False
        Me.amcCiscoSet.Location = New System.Drawing.Point(0, 0)
        Me.amcCiscoSet.LstLimitFieldVisibility = Nothing
        Me.amcCiscoSet.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.amcCiscoSet.MetaEditManager = Nothing
        Me.amcCiscoSet.ModelState = Nothing
        Me.amcCiscoSet.Name = "amcCiscoSet"
        Me.amcCiscoSet.ShowBannerCaption = False
        Me.amcCiscoSet.ShowCaption = True
        Me.amcCiscoSet.ShowCardView = True
        Me.amcCiscoSet.ShowImageSelectorOnByteField = True
        Me.amcCiscoSet.Size = New System.Drawing.Size(565, 188)
        Me.amcCiscoSet.SkipLoadIndicator = False
        Me.amcCiscoSet.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCiscoSet.TabIndex = 2
        '
        'UltraTabPageControl11
        '
        Me.UltraTabPageControl11.Controls.Add(Me.amcHardware)
        Me.UltraTabPageControl11.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl11.Name = "UltraTabPageControl11"
        Me.UltraTabPageControl11.Size = New System.Drawing.Size(565, 188)
        '
        'amcHardware
        '
        Me.amcHardware.AutoScroll = True
        Me.amcHardware.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcHardware.BackColor = System.Drawing.Color.White
        Me.amcHardware.BannerImage = Nothing
        Me.amcHardware.BannerLabelText = Nothing
        Me.amcHardware.BannerVisible = False
        Me.amcHardware.Caption = Nothing
        Me.amcHardware.DefaultCustomDisplayDataset = Nothing
        Me.amcHardware.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcHardware.DontRetrieveDropDown = Nothing
        Me.amcHardware.IsValidateParticularFields = False
        Me.amcHardware.Location = New System.Drawing.Point(0, 0)
        Me.amcHardware.LstLimitFieldVisibility = Nothing
        Me.amcHardware.Margin = New System.Windows.Forms.Padding(4)
        Me.amcHardware.MetaEditManager = Nothing
        Me.amcHardware.ModelState = Nothing
        Me.amcHardware.Name = "amcHardware"
        Me.amcHardware.ShowBannerCaption = False
        Me.amcHardware.ShowCaption = True
        Me.amcHardware.ShowCardView = True
        Me.amcHardware.ShowImageSelectorOnByteField = True
        Me.amcHardware.Size = New System.Drawing.Size(565, 188)
        Me.amcHardware.SkipLoadIndicator = False
        Me.amcHardware.SuspendDisplayCustomizationChangeSaving = False
        Me.amcHardware.TabIndex = 1
        '
        'UltraTabPageControl12
        '
        Me.UltraTabPageControl12.Controls.Add(Me.amcStandardSetDevice)
        Me.UltraTabPageControl12.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl12.Name = "UltraTabPageControl12"
        Me.UltraTabPageControl12.Size = New System.Drawing.Size(565, 188)
        '
        'UltraTabPageControl13
        '
        Me.UltraTabPageControl13.Controls.Add(Me.amcBulkImportProject)
        Me.UltraTabPageControl13.Location = New System.Drawing.Point(1, 22)
        Me.UltraTabPageControl13.Name = "UltraTabPageControl13"
        Me.UltraTabPageControl13.Size = New System.Drawing.Size(565, 188)
        '
        'CtlWorkOrderInfo1
        '
        Me.CtlWorkOrderInfo1.ControlIsDirty = False
        Me.CtlWorkOrderInfo1.Location = New System.Drawing.Point(0, 18)
        Me.CtlWorkOrderInfo1.Margin = New System.Windows.Forms.Padding(4)
        Me.CtlWorkOrderInfo1.Name = "CtlWorkOrderInfo1"
        Me.CtlWorkOrderInfo1.Size = New System.Drawing.Size(433, 82)
        Me.CtlWorkOrderInfo1.TabIndex = 0
        '
        'utxPortalRequest
        '
        Me.utxPortalRequest.Location = New System.Drawing.Point(0, 18)
        Me.utxPortalRequest.Multiline = True
        Me.utxPortalRequest.Name = "utxPortalRequest"
        Me.utxPortalRequest.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.utxPortalRequest.Size = New System.Drawing.Size(433, 84)
        Me.utxPortalRequest.TabIndex = 0
        '
        'amcWorkOrder1
        '
        Me.amcWorkOrder1.BackColor = System.Drawing.Color.White
        Me.amcWorkOrder1.BannerImage = Nothing
        Me.amcWorkOrder1.BannerLabelText = Nothing
        Me.amcWorkOrder1.BannerVisible = False
        Me.amcWorkOrder1.Caption = Nothing
        Me.amcWorkOrder1.DefaultCustomDisplayDataset = Nothing
        Me.amcWorkOrder1.DontRetrieveDropDown = Nothing
        Me.amcWorkOrder1.IsValidateParticularFields = False
        Me.amcWorkOrder1.Location = New System.Drawing.Point(0, 18)
        Me.amcWorkOrder1.LstLimitFieldVisibility = Nothing
        Me.amcWorkOrder1.Margin = New System.Windows.Forms.Padding(4)
        Me.amcWorkOrder1.MetaEditManager = Nothing
        Me.amcWorkOrder1.ModelState = Nothing
        Me.amcWorkOrder1.Name = "amcWorkOrder1"
        Me.amcWorkOrder1.ShowBannerCaption = False
        Me.amcWorkOrder1.ShowCaption = False
        Me.amcWorkOrder1.ShowCardView = True
        Me.amcWorkOrder1.ShowImageSelectorOnByteField = True
        Me.amcWorkOrder1.Size = New System.Drawing.Size(340, 189)
        Me.amcWorkOrder1.SkipLoadIndicator = False
        Me.amcWorkOrder1.SuspendDisplayCustomizationChangeSaving = False
        Me.amcWorkOrder1.TabIndex = 0
        '
        'amcWorkOrder2
        '
        Me.amcWorkOrder2.BackColor = System.Drawing.Color.White
        Me.amcWorkOrder2.BannerImage = Nothing
        Me.amcWorkOrder2.BannerLabelText = Nothing
        Me.amcWorkOrder2.BannerVisible = False
        Me.amcWorkOrder2.Caption = Nothing
        Me.amcWorkOrder2.DefaultCustomDisplayDataset = Nothing
        Me.amcWorkOrder2.DontRetrieveDropDown = Nothing
        Me.amcWorkOrder2.IsValidateParticularFields = False
        Me.amcWorkOrder2.Location = New System.Drawing.Point(0, 18)
        Me.amcWorkOrder2.LstLimitFieldVisibility = Nothing
        Me.amcWorkOrder2.Margin = New System.Windows.Forms.Padding(4)
        Me.amcWorkOrder2.MetaEditManager = Nothing
        Me.amcWorkOrder2.ModelState = Nothing
        Me.amcWorkOrder2.Name = "amcWorkOrder2"
        Me.amcWorkOrder2.ShowBannerCaption = False
        Me.amcWorkOrder2.ShowCaption = False
        Me.amcWorkOrder2.ShowCardView = True
        Me.amcWorkOrder2.ShowImageSelectorOnByteField = True
        Me.amcWorkOrder2.Size = New System.Drawing.Size(301, 189)
        Me.amcWorkOrder2.SkipLoadIndicator = False
        Me.amcWorkOrder2.SuspendDisplayCustomizationChangeSaving = False
        Me.amcWorkOrder2.TabIndex = 0
        '
        'utxDescription
        '
        Me.utxDescription.Location = New System.Drawing.Point(0, 18)
        Me.utxDescription.Multiline = True
        Me.utxDescription.Name = "utxDescription"
        Me.utxDescription.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.utxDescription.Size = New System.Drawing.Size(1084, 111)
        Me.utxDescription.TabIndex = 0
        '
        'cntEquipmentAndServices
        '
        Me.cntEquipmentAndServices.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntEquipmentAndServices.Location = New System.Drawing.Point(0, 18)
        Me.cntEquipmentAndServices.Name = "cntEquipmentAndServices"
        Me.cntEquipmentAndServices.NumberSelectionVisible = False
        Me.cntEquipmentAndServices.Size = New System.Drawing.Size(381, 285)
        Me.cntEquipmentAndServices.SkipLoadIndicator = False
        Me.cntEquipmentAndServices.TabIndex = 0
        '
        'CtlWorkOrderNotes1
        '
        Me.CtlWorkOrderNotes1.AutoScroll = True
        Me.CtlWorkOrderNotes1.Location = New System.Drawing.Point(0, 18)
        Me.CtlWorkOrderNotes1.Margin = New System.Windows.Forms.Padding(4)
        Me.CtlWorkOrderNotes1.Name = "CtlWorkOrderNotes1"
        Me.CtlWorkOrderNotes1.Size = New System.Drawing.Size(381, 285)
        Me.CtlWorkOrderNotes1.TabIndex = 6
        '
        'WorkCenterTableLayoutPanel
        '
        Me.WorkCenterTableLayoutPanel.AutoScroll = True
        Me.WorkCenterTableLayoutPanel.AutoSize = True
        Me.WorkCenterTableLayoutPanel.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.WorkCenterTableLayoutPanel.ColumnCount = 1
        Me.WorkCenterTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.WorkCenterTableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WorkCenterTableLayoutPanel.Location = New System.Drawing.Point(0, 18)
        Me.WorkCenterTableLayoutPanel.Name = "WorkCenterTableLayoutPanel"
        Me.WorkCenterTableLayoutPanel.Size = New System.Drawing.Size(508, 216)
        Me.WorkCenterTableLayoutPanel.TabIndex = 0
        '
        'grpComponents
        '
        Me.grpComponents.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangular
        Me.grpComponents.Controls.Add(Me.UltraTabControl1)
        Me.grpComponents.Controls.Add(Me.grpComponentViewOptions)
        Me.grpComponents.Location = New System.Drawing.Point(0, 18)
        Me.grpComponents.Name = "grpComponents"
        Me.grpComponents.Size = New System.Drawing.Size(571, 240)
        Me.grpComponents.TabIndex = 21
        Me.grpComponents.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.CloseButtonLocation = Infragistics.Win.UltraWinTabs.TabCloseButtonLocation.None
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl3)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl4)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl5)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl6)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl7)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl8)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl9)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl10)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl11)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl12)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl13)
        Me.UltraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabControl1.Location = New System.Drawing.Point(2, 27)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Size = New System.Drawing.Size(567, 211)
        Me.UltraTabControl1.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Office2010Backstage
        Me.UltraTabControl1.TabIndex = 0
        Me.UltraTabControl1.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.LeftTop
        UltraTab1.Key = "SetDevice"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Set Devices"
        UltraTab2.Key = "Subscriber"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Subscribers"
        UltraTab3.Key = "Circuit"
        UltraTab3.TabPage = Me.UltraTabPageControl3
        UltraTab3.Text = "Circuits"
        UltraTab4.Key = "Account"
        UltraTab4.TabPage = Me.UltraTabPageControl4
        UltraTab4.Text = "Accounts"
        UltraTab5.Key = "CellPhone"
        UltraTab5.TabPage = Me.UltraTabPageControl5
        UltraTab5.Text = "Cell Phones"
        UltraTab6.Key = "AuthCodes"
        UltraTab6.TabPage = Me.UltraTabPageControl6
        UltraTab6.Text = "Auth Codes"
        UltraTab7.Key = "General"
        UltraTab7.TabPage = Me.UltraTabPageControl7
        UltraTab7.Text = "General Tasks"
        UltraTab8.Key = "LandRadio"
        UltraTab8.TabPage = Me.UltraTabPageControl8
        UltraTab8.Text = "Land Radios"
        UltraTab9.Key = "AS5300Set"
        UltraTab9.TabPage = Me.UltraTabPageControl9
        UltraTab9.Text = "AS5300 Sets"
        UltraTab10.Key = "CiscoSet"
        UltraTab10.TabPage = Me.UltraTabPageControl10
        UltraTab10.Text = "Cisco Sets"
        UltraTab11.Key = "Hardware"
        UltraTab11.TabPage = Me.UltraTabPageControl11
        UltraTab11.Text = "Hardware"
        UltraTab12.Key = "StandardSetDevice"
        UltraTab12.TabPage = Me.UltraTabPageControl12
        UltraTab12.Text = "Standard Set Device"
        UltraTab13.Key = "BulkImportProject"
        UltraTab13.TabPage = Me.UltraTabPageControl13
        UltraTab13.Text = "Bulk Import Project"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5, UltraTab6, UltraTab7, UltraTab8, UltraTab9, UltraTab10, UltraTab11, UltraTab12, UltraTab13})
        Me.UltraTabControl1.TextOrientation = Infragistics.Win.UltraWinTabs.TextOrientation.Horizontal
        Me.UltraTabControl1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.VisualStudio2005
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(565, 188)
        '
        'grpComponentViewOptions
        '
        Me.grpComponentViewOptions.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangular
        Me.grpComponentViewOptions.Controls.Add(Me.chkComponentListView)
        Me.grpComponentViewOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpComponentViewOptions.Location = New System.Drawing.Point(2, 3)
        Me.grpComponentViewOptions.Name = "grpComponentViewOptions"
        Me.grpComponentViewOptions.Size = New System.Drawing.Size(567, 24)
        Me.grpComponentViewOptions.TabIndex = 1
        Me.grpComponentViewOptions.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'chkComponentListView
        '
        Me.chkComponentListView.BackColor = System.Drawing.Color.Transparent
        Me.chkComponentListView.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkComponentListView.Location = New System.Drawing.Point(5, 6)
        Me.chkComponentListView.Name = "chkComponentListView"
        Me.chkComponentListView.Size = New System.Drawing.Size(81, 14)
        Me.chkComponentListView.TabIndex = 0
        Me.chkComponentListView.Text = "List View"
        '
        'ilWorkOrder
        '
        Me.ilWorkOrder.ImageStream = CType(resources.GetObject("ilWorkOrder.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilWorkOrder.TransparentColor = System.Drawing.Color.Transparent
        Me.ilWorkOrder.Images.SetKeyName(0, "order add 24 - create.png")
        Me.ilWorkOrder.Images.SetKeyName(1, "Complete Work Center 24.png")
        Me.ilWorkOrder.Images.SetKeyName(2, "Close Order 24.png")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "order add 24 - create.png")
        Me.ImageList1.Images.SetKeyName(1, "Complete Work Center 24.png")
        Me.ImageList1.Images.SetKeyName(2, "Close Order 24.png")
        '
        'UltraFlowLayoutManager1
        '
        Me.UltraFlowLayoutManager1.Orientation = System.Windows.Forms.Orientation.Vertical
        '
        'UltraExplorerBarContainerControl1
        '
        Me.UltraExplorerBarContainerControl1.Location = New System.Drawing.Point(0, 0)
        Me.UltraExplorerBarContainerControl1.Name = "UltraExplorerBarContainerControl1"
        Me.UltraExplorerBarContainerControl1.Size = New System.Drawing.Size(200, 100)
        Me.UltraExplorerBarContainerControl1.TabIndex = 0
        '
        'UltraExplorerBarContainerControl2
        '
        Me.UltraExplorerBarContainerControl2.Location = New System.Drawing.Point(0, 0)
        Me.UltraExplorerBarContainerControl2.Name = "UltraExplorerBarContainerControl2"
        Me.UltraExplorerBarContainerControl2.Size = New System.Drawing.Size(200, 100)
        Me.UltraExplorerBarContainerControl2.TabIndex = 1
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Greased
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.VS2005_Office2007
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane1.DockedBefore = New System.Guid("e52b2194-5660-4c99-9bad-1e10fe762563")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(483, 250)
        DockableControlPane1.Control = Me.CtlWorkOrderInfo1
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(3, 3, 363, 103)
        DockableControlPane1.Size = New System.Drawing.Size(433, 44)
        DockableControlPane1.Text = "Basic Information"
        DockableControlPane2.Control = Me.utxPortalRequest
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(3, 3, 381, 21)
        DockableControlPane2.Size = New System.Drawing.Size(100, 45)
        DockableControlPane2.Text = "Portal Request"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
        DockableGroupPane1.Size = New System.Drawing.Size(99, 18)
        DockableControlPane3.Control = Me.amcWorkOrder1
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(3, 3, 78, 81)
        DockableControlPane3.Size = New System.Drawing.Size(78, 100)
        DockableControlPane3.Text = "Adjustable Fields"
        DockableControlPane4.Control = Me.amcWorkOrder2
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(3, 3, 662, 475)
        DockableControlPane4.Size = New System.Drawing.Size(69, 100)
        DockableControlPane4.Text = "Other Fields"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableGroupPane1, DockableControlPane3, DockableControlPane4})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(1084, 207)
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane2.DockedBefore = New System.Guid("42702958-acff-4865-ab63-96822131de49")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(504, 257)
        DockableControlPane5.Control = Me.utxDescription
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(3, 3, 381, 21)
        DockableControlPane5.Size = New System.Drawing.Size(100, 90)
        DockableControlPane5.Text = "Description"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane5})
        DockAreaPane2.Size = New System.Drawing.Size(1084, 129)
        DockAreaPane3.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane3.DockedBefore = New System.Guid("c231c70b-cc15-425b-9fd7-e3030b1c8f3c")
        DockableGroupPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane6.Control = Me.cntEquipmentAndServices
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 800, 259)
        DockableControlPane6.Size = New System.Drawing.Size(100, 100)
        DockableControlPane6.Text = "Equipment and Services"
        DockableControlPane7.Control = Me.CtlWorkOrderNotes1
        DockableControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(233, 454, 150, 150)
        DockableControlPane7.Size = New System.Drawing.Size(100, 100)
        DockableControlPane7.Text = "Work  Notes"
        DockableControlPane8.Control = Me.WorkCenterTableLayoutPanel
        DockableControlPane8.OriginalControlBounds = New System.Drawing.Rectangle(12, 133, 701, 150)
        DockableControlPane8.Size = New System.Drawing.Size(101, 307)
        DockableControlPane8.Text = "Work Flow"
        DockableControlPane8.TextTab = "Work Flow"
        DockableGroupPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane6, DockableControlPane7, DockableControlPane8})
        DockableGroupPane2.SelectedTabIndex = 2
        DockableGroupPane2.Size = New System.Drawing.Size(371, 258)
        DockableControlPane9.Control = Me.grpComponents
        DockableControlPane9.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 495, 291)
        DockableControlPane9.Size = New System.Drawing.Size(418, 100)
        DockableControlPane9.Text = "Components"
        DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableGroupPane2, DockableControlPane9})
        DockAreaPane3.SelectedTabIndex = 1
        DockAreaPane3.Size = New System.Drawing.Size(1084, 258)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(395, 258)
        DockAreaPane4.DockedBefore = New System.Guid("25ebd0b2-8d77-4024-b52a-e084209b40a0")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(230, 245)
        DockAreaPane4.Size = New System.Drawing.Size(284, 706)
        DockAreaPane5.DockedBefore = New System.Guid("e33b6a3b-7fae-45c6-8df5-a074f70b24d8")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(67, 203)
        DockAreaPane5.Size = New System.Drawing.Size(284, 561)
        DockAreaPane6.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane6.DockedBefore = New System.Guid("618d7edb-e452-4cdb-8029-9a8f93804764")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(525, 298)
        DockAreaPane6.Size = New System.Drawing.Size(284, 413)
        DockAreaPane6.UnfilledSize = New System.Drawing.Size(100, 100)
        DockAreaPane7.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane7.DockedBefore = New System.Guid("ad23ccff-df75-47bb-abc6-aa746ec09fe5")
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(709, 351)
        DockAreaPane7.Size = New System.Drawing.Size(284, 413)
        DockAreaPane7.UnfilledSize = New System.Drawing.Size(100, 100)
        DockAreaPane8.DockedBefore = New System.Guid("1af1edba-f1e7-469b-b534-2a81ee4f4a3d")
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(256, 302)
        DockAreaPane8.Size = New System.Drawing.Size(284, 426)
        DockAreaPane8.UnfilledSize = New System.Drawing.Size(100, 706)
        DockAreaPane9.DockedBefore = New System.Guid("14af0f5d-cef6-410b-b202-2d2afd654c83")
        DockAreaPane9.FloatingLocation = New System.Drawing.Point(1860, 651)
        DockAreaPane9.Size = New System.Drawing.Size(518, 181)
        DockAreaPane10.DockedBefore = New System.Guid("bf0ec504-0e7a-4fc3-88b2-b8ff95fbab9f")
        DockAreaPane10.FloatingLocation = New System.Drawing.Point(-1417, 482)
        DockAreaPane10.Size = New System.Drawing.Size(100, 100)
        DockAreaPane11.FloatingLocation = New System.Drawing.Point(-1311, 598)
        DockAreaPane11.Size = New System.Drawing.Size(459, 277)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8, DockAreaPane9, DockAreaPane10, DockAreaPane11})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LiveWithoutAlphaBlendForm
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.SingleMaximizePane
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Office2003
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.SlideAndFadeWindowsXP
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 604)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 2
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1084, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 604)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 6
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1084, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 1
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 604)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1084, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 7
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(1084, 212)
        Me.WindowDockingArea3.TabIndex = 3
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.CtlWorkOrderInfo1)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(433, 100)
        Me.DockableWindow4.TabIndex = 21
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.utxPortalRequest)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 105)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(433, 102)
        Me.DockableWindow1.TabIndex = 22
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.amcWorkOrder1)
        Me.DockableWindow5.Location = New System.Drawing.Point(438, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(340, 207)
        Me.DockableWindow5.TabIndex = 23
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.amcWorkOrder2)
        Me.DockableWindow3.Location = New System.Drawing.Point(783, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(301, 207)
        Me.DockableWindow3.TabIndex = 24
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 212)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(1084, 134)
        Me.WindowDockingArea6.TabIndex = 4
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.utxDescription)
        Me.DockableWindow6.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(1084, 129)
        Me.DockableWindow6.TabIndex = 25
        '
        'DockableWindow7
        '
        Me.DockableWindow7.Controls.Add(Me.cntEquipmentAndServices)
        Me.DockableWindow7.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow7.Name = "DockableWindow7"
        Me.DockableWindow7.Owner = Me.UltraDockManager1
        Me.DockableWindow7.Size = New System.Drawing.Size(381, 305)
        Me.DockableWindow7.TabIndex = 26
        '
        'DockableWindow8
        '
        Me.DockableWindow8.Controls.Add(Me.CtlWorkOrderNotes1)
        Me.DockableWindow8.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow8.Name = "DockableWindow8"
        Me.DockableWindow8.Owner = Me.UltraDockManager1
        Me.DockableWindow8.Size = New System.Drawing.Size(381, 305)
        Me.DockableWindow8.TabIndex = 27
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.WorkCenterTableLayoutPanel)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(508, 236)
        Me.DockableWindow2.TabIndex = 28
        '
        'DockableWindow9
        '
        Me.DockableWindow9.Controls.Add(Me.grpComponents)
        Me.DockableWindow9.Location = New System.Drawing.Point(513, 0)
        Me.DockableWindow9.Name = "DockableWindow9"
        Me.DockableWindow9.Owner = Me.UltraDockManager1
        Me.DockableWindow9.Size = New System.Drawing.Size(571, 258)
        Me.DockableWindow9.TabIndex = 29
        '
        'WindowDockingArea10
        '
        Me.WindowDockingArea10.Controls.Add(Me.DockableWindow7)
        Me.WindowDockingArea10.Controls.Add(Me.DockableWindow8)
        Me.WindowDockingArea10.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea10.Controls.Add(Me.DockableWindow9)
        Me.WindowDockingArea10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea10.Location = New System.Drawing.Point(0, 346)
        Me.WindowDockingArea10.Name = "WindowDockingArea10"
        Me.WindowDockingArea10.Owner = Me.UltraDockManager1
        Me.WindowDockingArea10.Size = New System.Drawing.Size(1084, 258)
        Me.WindowDockingArea10.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(284, 706)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(284, 561)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(284, 413)
        Me.WindowDockingArea8.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(284, 413)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(284, 426)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea11
        '
        Me.WindowDockingArea11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea11.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea11.Name = "WindowDockingArea11"
        Me.WindowDockingArea11.Owner = Me.UltraDockManager1
        Me.WindowDockingArea11.Size = New System.Drawing.Size(518, 181)
        Me.WindowDockingArea11.TabIndex = 0
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea9.TabIndex = 0
        '
        'WindowDockingArea12
        '
        Me.WindowDockingArea12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea12.Location = New System.Drawing.Point(0, 346)
        Me.WindowDockingArea12.Name = "WindowDockingArea12"
        Me.WindowDockingArea12.Owner = Me.UltraDockManager1
        Me.WindowDockingArea12.Size = New System.Drawing.Size(459, 277)
        Me.WindowDockingArea12.TabIndex = 21
        '
        'amcStandardSetDevice
        '
        Me.amcStandardSetDevice.AutoScroll = True
        Me.amcStandardSetDevice.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcStandardSetDevice.BackColor = System.Drawing.Color.White
        Me.amcStandardSetDevice.BannerImage = Nothing
        Me.amcStandardSetDevice.BannerLabelText = Nothing
        Me.amcStandardSetDevice.BannerVisible = False
        Me.amcStandardSetDevice.Caption = Nothing
        Me.amcStandardSetDevice.DefaultCustomDisplayDataset = Nothing
        Me.amcStandardSetDevice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcStandardSetDevice.DontRetrieveDropDown = Nothing
        Me.amcStandardSetDevice.IsValidateParticularFields = False
        Me.amcStandardSetDevice.Location = New System.Drawing.Point(0, 0)
        Me.amcStandardSetDevice.LstLimitFieldVisibility = Nothing
        Me.amcStandardSetDevice.Margin = New System.Windows.Forms.Padding(4)
        Me.amcStandardSetDevice.MetaEditManager = Nothing
        Me.amcStandardSetDevice.ModelState = Nothing
        Me.amcStandardSetDevice.Name = "amcStandardSetDevice"
        Me.amcStandardSetDevice.ShowBannerCaption = False
        Me.amcStandardSetDevice.ShowCaption = True
        Me.amcStandardSetDevice.ShowCardView = True
        Me.amcStandardSetDevice.ShowImageSelectorOnByteField = True
        Me.amcStandardSetDevice.Size = New System.Drawing.Size(565, 188)
        Me.amcStandardSetDevice.SkipLoadIndicator = False
        Me.amcStandardSetDevice.SuspendDisplayCustomizationChangeSaving = False
        Me.amcStandardSetDevice.TabIndex = 1
        '
        'amcBulkImportProject
        '
        Me.amcBulkImportProject.AutoScroll = True
        Me.amcBulkImportProject.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcBulkImportProject.BackColor = System.Drawing.Color.White
        Me.amcBulkImportProject.BannerImage = Nothing
        Me.amcBulkImportProject.BannerLabelText = Nothing
        Me.amcBulkImportProject.BannerVisible = False
        Me.amcBulkImportProject.Caption = Nothing
        Me.amcBulkImportProject.DefaultCustomDisplayDataset = Nothing
        Me.amcBulkImportProject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcBulkImportProject.DontRetrieveDropDown = Nothing
        Me.amcBulkImportProject.IsValidateParticularFields = False
        Me.amcBulkImportProject.Location = New System.Drawing.Point(0, 0)
        Me.amcBulkImportProject.LstLimitFieldVisibility = Nothing
        Me.amcBulkImportProject.Margin = New System.Windows.Forms.Padding(4)
        Me.amcBulkImportProject.MetaEditManager = Nothing
        Me.amcBulkImportProject.ModelState = Nothing
        Me.amcBulkImportProject.Name = "amcBulkImportProject"
        Me.amcBulkImportProject.ShowBannerCaption = False
        Me.amcBulkImportProject.ShowCaption = True
        Me.amcBulkImportProject.ShowCardView = True
        Me.amcBulkImportProject.ShowImageSelectorOnByteField = True
        Me.amcBulkImportProject.Size = New System.Drawing.Size(565, 188)
        Me.amcBulkImportProject.SkipLoadIndicator = False
        Me.amcBulkImportProject.SuspendDisplayCustomizationChangeSaving = False
        Me.amcBulkImportProject.TabIndex = 2
        '
        'frm_WorkOrderDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1084, 627)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea10)
        Me.Controls.Add(Me.WindowDockingArea6)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.Name = "frm_WorkOrderDetail"
        Me.Text = "Details"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea6, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea10, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.UltraTabPageControl7.ResumeLayout(False)
        Me.UltraTabPageControl8.ResumeLayout(False)
        Me.UltraTabPageControl9.ResumeLayout(False)
        Me.UltraTabPageControl10.ResumeLayout(False)
        Me.UltraTabPageControl11.ResumeLayout(False)
        Me.UltraTabPageControl12.ResumeLayout(False)
        Me.UltraTabPageControl13.ResumeLayout(False)
        CType(Me.utxPortalRequest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.utxDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpComponents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpComponents.ResumeLayout(False)
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        CType(Me.grpComponentViewOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpComponentViewOptions.ResumeLayout(False)
        CType(Me.UltraFlowLayoutManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow1.PerformLayout()
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.WindowDockingArea6.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.DockableWindow6.PerformLayout()
        Me.DockableWindow7.ResumeLayout(False)
        Me.DockableWindow8.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow2.PerformLayout()
        Me.DockableWindow9.ResumeLayout(False)
        Me.WindowDockingArea10.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
