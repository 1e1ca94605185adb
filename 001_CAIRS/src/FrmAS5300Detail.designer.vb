<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAS5300Detail
    Inherits CAIRS.FrmGenericEditDetails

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

    Friend WithEvents amcAS5300 As CAIRS.AddModifyDisplayControl
    Friend WithEvents cntConnectivity As CAIRS.FacilitiesConnectivityControl
    Friend WithEvents cntEquipmentServices As CAIRS.EquipmentOrServicesControl
    Friend WithEvents cntAccountManagement As CAIRS.AccountManagementForCallNumberControl
    Friend WithEvents cntSwitchData As Unique.CAIRS.UI.SwitchAPI.DeviceItemDetailControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.grpAMC = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcAS5300 = New CAIRS.AddModifyDisplayControl()
        Me.grpSwitchData = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntSwitchData = New Unique.CAIRS.UI.SwitchAPI.DeviceItemDetailControl()
        Me.NoteManagerControl1 = New Unique.CAIRS.UI.NoteManagerControl()
        Me.grpConnectivity = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntConnectivity = New CAIRS.FacilitiesConnectivityControl()
        Me.grpAccountManagement = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntAccountManagement = New CAIRS.AccountManagementForCallNumberControl()
        Me.grpCustomerCode = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdCustomerCode = New CAIRS.BilledAssignmentCustomerCodeManagementControl()
        Me.grpEquipmentServices = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntEquipmentServices = New CAIRS.EquipmentOrServicesControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow7 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpAMC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAMC.SuspendLayout()
        CType(Me.grpSwitchData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSwitchData.SuspendLayout()
        CType(Me.grpConnectivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConnectivity.SuspendLayout()
        CType(Me.grpAccountManagement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAccountManagement.SuspendLayout()
        CType(Me.grpCustomerCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCustomerCode.SuspendLayout()
        CType(Me.grpEquipmentServices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEquipmentServices.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow7.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAMC
        '
        Me.grpAMC.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpAMC.Controls.Add(Me.amcAS5300)
        Me.grpAMC.Location = New System.Drawing.Point(0, 19)
        Me.grpAMC.Name = "grpAMC"
        Me.grpAMC.Size = New System.Drawing.Size(317, 63)
        Me.grpAMC.TabIndex = 32
        Me.grpAMC.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'amcAS5300
        '
        Me.amcAS5300.BackColor = System.Drawing.Color.White
        Me.amcAS5300.BannerImage = Nothing
        Me.amcAS5300.BannerLabelText = Nothing
        Me.amcAS5300.BannerVisible = False
        Me.amcAS5300.Caption = Nothing
        Me.amcAS5300.DefaultCustomDisplayDataset = Nothing
        Me.amcAS5300.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcAS5300.DontRetrieveDropDown = Nothing
        Me.amcAS5300.IsValidateParticularFields = False
        Me.amcAS5300.Location = New System.Drawing.Point(2, 3)
        Me.amcAS5300.LstLimitFieldVisibility = Nothing
        Me.amcAS5300.ModelState = Nothing
        Me.amcAS5300.Name = "amcAS5300"
        Me.amcAS5300.ShowBannerCaption = False
        Me.amcAS5300.ShowCaption = False
        Me.amcAS5300.ShowCardView = True
        Me.amcAS5300.ShowImageSelectorOnByteField = True
        Me.amcAS5300.Size = New System.Drawing.Size(313, 58)
        Me.amcAS5300.SuspendDisplayCustomizationChangeSaving = False
        Me.amcAS5300.TabIndex = 21
        '
        'grpSwitchData
        '
        Me.grpSwitchData.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpSwitchData.Controls.Add(Me.cntSwitchData)
        Me.grpSwitchData.Location = New System.Drawing.Point(0, 19)
        Me.grpSwitchData.Name = "grpSwitchData"
        Me.grpSwitchData.Size = New System.Drawing.Size(317, 160)
        Me.grpSwitchData.TabIndex = 31
        Me.grpSwitchData.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'cntSwitchData
        '
        Me.cntSwitchData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntSwitchData.IsReadOnly = False
        Me.cntSwitchData.Location = New System.Drawing.Point(2, 3)
        Me.cntSwitchData.Name = "cntSwitchData"
        Me.cntSwitchData.Size = New System.Drawing.Size(313, 155)
        Me.cntSwitchData.TabIndex = 25
        '
        'NoteManagerControl1
        '
        Me.NoteManagerControl1.AllowCreateCategories = False
        Me.NoteManagerControl1.AllowManageCategories = False
        Me.NoteManagerControl1.AllowUpdateCategories = False
        Me.NoteManagerControl1.IsEnabled = False
        Me.NoteManagerControl1.Location = New System.Drawing.Point(0, 19)
        Me.NoteManagerControl1.Name = "NoteManagerControl1"
        Me.NoteManagerControl1.Size = New System.Drawing.Size(317, 239)
        Me.NoteManagerControl1.SubjectVisibility = System.Windows.Visibility.Visible
        Me.NoteManagerControl1.TabIndex = 31
        '
        'grpConnectivity
        '
        Me.grpConnectivity.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpConnectivity.Controls.Add(Me.cntConnectivity)
        Me.grpConnectivity.Location = New System.Drawing.Point(0, 19)
        Me.grpConnectivity.Name = "grpConnectivity"
        Me.grpConnectivity.Size = New System.Drawing.Size(708, 485)
        Me.grpConnectivity.TabIndex = 34
        Me.grpConnectivity.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'cntConnectivity
        '
        Me.cntConnectivity.BackColor = System.Drawing.SystemColors.Control
        Me.cntConnectivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntConnectivity.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntConnectivity.Location = New System.Drawing.Point(2, 3)
        Me.cntConnectivity.Name = "cntConnectivity"
        Me.cntConnectivity.Size = New System.Drawing.Size(704, 480)
        Me.cntConnectivity.TabIndex = 22
        '
        'grpAccountManagement
        '
        Me.grpAccountManagement.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpAccountManagement.Controls.Add(Me.cntAccountManagement)
        Me.grpAccountManagement.Location = New System.Drawing.Point(0, 19)
        Me.grpAccountManagement.Name = "grpAccountManagement"
        Me.grpAccountManagement.Size = New System.Drawing.Size(708, 485)
        Me.grpAccountManagement.TabIndex = 35
        Me.grpAccountManagement.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'cntAccountManagement
        '
        Me.cntAccountManagement.AllChargesCaption = Nothing
        Me.cntAccountManagement.DefaultChargeType = Nothing
        Me.cntAccountManagement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntAccountManagement.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntAccountManagement.IncludeAllChargeTypes = False
        Me.cntAccountManagement.Location = New System.Drawing.Point(2, 3)
        Me.cntAccountManagement.Name = "cntAccountManagement"
        Me.cntAccountManagement.Size = New System.Drawing.Size(704, 480)
        Me.cntAccountManagement.TabIndex = 24
        Me.cntAccountManagement.WorkOrderInfo = Nothing
        '
        'grpCustomerCode
        '
        Me.grpCustomerCode.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpCustomerCode.Controls.Add(Me.grdCustomerCode)
        Me.grpCustomerCode.Location = New System.Drawing.Point(0, 19)
        Me.grpCustomerCode.Name = "grpCustomerCode"
        Me.grpCustomerCode.Size = New System.Drawing.Size(708, 485)
        Me.grpCustomerCode.TabIndex = 32
        Me.grpCustomerCode.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdCustomerCode
        '
        Me.grdCustomerCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCustomerCode.Location = New System.Drawing.Point(2, 3)
        Me.grdCustomerCode.Name = "grdCustomerCode"
        Me.grdCustomerCode.Size = New System.Drawing.Size(704, 480)
        Me.grdCustomerCode.TabIndex = 0
        '
        'grpEquipmentServices
        '
        Me.grpEquipmentServices.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpEquipmentServices.Controls.Add(Me.cntEquipmentServices)
        Me.grpEquipmentServices.Location = New System.Drawing.Point(0, 19)
        Me.grpEquipmentServices.Name = "grpEquipmentServices"
        Me.grpEquipmentServices.Size = New System.Drawing.Size(708, 485)
        Me.grpEquipmentServices.TabIndex = 33
        Me.grpEquipmentServices.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'cntEquipmentServices
        '
        Me.cntEquipmentServices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntEquipmentServices.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntEquipmentServices.Location = New System.Drawing.Point(2, 3)
        Me.cntEquipmentServices.Name = "cntEquipmentServices"
        Me.cntEquipmentServices.NumberSelectionVisible = True
        Me.cntEquipmentServices.Size = New System.Drawing.Size(704, 480)
        Me.cntEquipmentServices.TabIndex = 23
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.StandardSpeedPlus5
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Office2007
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("9ec43c49-e378-4ef6-8696-4dd3b3ff8f9b"))
        DockAreaPane1.DockedBefore = New System.Guid("c7c794b7-d738-41af-936e-d8df20f149c9")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1113, 406)
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("ed6a38de-91ef-4981-a754-ebc638b8ef9a"), New System.Guid("2385755a-c274-4ca1-917d-30cd2f6b35fa"), 0, New System.Guid("9ec43c49-e378-4ef6-8696-4dd3b3ff8f9b"), 0)
        DockableControlPane1.Control = Me.grpAMC
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(423, 211, 147, 141)
        DockableControlPane1.Size = New System.Drawing.Size(100, 56)
        DockableControlPane1.Text = "AS5300 Device Information"
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("bbb1482d-c8c6-4571-ab50-a556f282670f"), New System.Guid("63010fd0-97fd-468a-b0f3-635408e6e1c2"), -1, New System.Guid("9ec43c49-e378-4ef6-8696-4dd3b3ff8f9b"), 0)
        DockableControlPane2.Control = Me.grpSwitchData
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(122, 70, 147, 141)
        DockableControlPane2.Size = New System.Drawing.Size(100, 124)
        DockableControlPane2.Text = "AS5300 Switch Data"
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f2e2eef8-0e51-4f0d-9cfc-a8445b970aef"), New System.Guid("a936019d-fdd9-416b-9411-34ec88862074"), -1, New System.Guid("9ec43c49-e378-4ef6-8696-4dd3b3ff8f9b"), -1)
        DockableControlPane3.Control = Me.NoteManagerControl1
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 523, 449)
        DockableControlPane3.Size = New System.Drawing.Size(100, 178)
        DockableControlPane3.Text = "Notes"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2, DockableControlPane3})
        DockAreaPane1.SelectedTabIndex = 2
        DockAreaPane1.Size = New System.Drawing.Size(317, 529)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("c7c794b7-d738-41af-936e-d8df20f149c9"))
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane2.DockedBefore = New System.Guid("f4327984-76c9-4dc6-9714-644fd1321775")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2027, 388)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("241839b6-ca14-4af3-b994-5d406af51834"), New System.Guid("f3339d93-0566-472c-a828-c3e287941934"), 0, New System.Guid("c7c794b7-d738-41af-936e-d8df20f149c9"), -1)
        DockableControlPane4.Control = Me.grpConnectivity
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(789, 37, 147, 141)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "Connectivity"
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f63ddd6d-4ab1-42ba-a174-b8eb5f561cc7"), New System.Guid("3d9fbf80-af12-4746-a12d-6d66e7f7a385"), -1, New System.Guid("c7c794b7-d738-41af-936e-d8df20f149c9"), -1)
        DockableControlPane5.Control = Me.grpAccountManagement
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(669, 161, 147, 141)
        DockableControlPane5.Size = New System.Drawing.Size(100, 100)
        DockableControlPane5.Text = "Account Management"
        Dim DockableControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("255fbc7e-2cdf-45a3-a7f3-01e5ec3314a8"), New System.Guid("7a45de16-45c5-4f3e-a65a-27c167c7f27a"), -1, New System.Guid("c7c794b7-d738-41af-936e-d8df20f149c9"), -1)
        DockableControlPane7.Control = Me.grpCustomerCode
        DockableControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(151, 146, 728, 260)
        DockableControlPane7.Size = New System.Drawing.Size(100, 100)
        DockableControlPane7.Text = "Customer Accounting"
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("89174283-b200-47d8-9d87-3144aa4d5759"), New System.Guid("f4327984-76c9-4dc6-9714-644fd1321775"), -1, New System.Guid("c7c794b7-d738-41af-936e-d8df20f149c9"), -1)
        DockableControlPane6.Control = Me.grpEquipmentServices
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(477, 37, 147, 141)
        DockableControlPane6.Size = New System.Drawing.Size(100, 100)
        DockableControlPane6.Text = "Equipment and Services"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4, DockableControlPane5, DockableControlPane7, DockableControlPane6})
        DockAreaPane2.SelectedTabIndex = 2
        DockAreaPane2.Size = New System.Drawing.Size(708, 529)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(599, 589)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("f4327984-76c9-4dc6-9714-644fd1321775"))
        DockAreaPane3.DockedBefore = New System.Guid("3d9fbf80-af12-4746-a12d-6d66e7f7a385")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1757, 446)
        DockAreaPane3.Size = New System.Drawing.Size(415, 226)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("3d9fbf80-af12-4746-a12d-6d66e7f7a385"))
        DockAreaPane4.DockedBefore = New System.Guid("f3339d93-0566-472c-a828-c3e287941934")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1618, 407)
        DockAreaPane4.Size = New System.Drawing.Size(368, 226)
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("f3339d93-0566-472c-a828-c3e287941934"))
        DockAreaPane5.DockedBefore = New System.Guid("63010fd0-97fd-468a-b0f3-635408e6e1c2")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(2027, 388)
        DockAreaPane5.Size = New System.Drawing.Size(389, 270)
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("63010fd0-97fd-468a-b0f3-635408e6e1c2"))
        DockAreaPane6.DockedBefore = New System.Guid("2385755a-c274-4ca1-917d-30cd2f6b35fa")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(1261, 475)
        DockAreaPane6.Size = New System.Drawing.Size(476, 300)
        DockAreaPane6.UnfilledSize = New System.Drawing.Size(317, 539)
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("2385755a-c274-4ca1-917d-30cd2f6b35fa"))
        DockAreaPane7.DockedBefore = New System.Guid("7a45de16-45c5-4f3e-a65a-27c167c7f27a")
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(1238, 381)
        DockAreaPane7.Size = New System.Drawing.Size(317, 282)
        DockAreaPane7.UnfilledSize = New System.Drawing.Size(317, 539)
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("7a45de16-45c5-4f3e-a65a-27c167c7f27a"))
        DockAreaPane8.DockedBefore = New System.Guid("a936019d-fdd9-416b-9411-34ec88862074")
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(2241, 331)
        DockAreaPane8.Size = New System.Drawing.Size(582, 330)
        Dim DockAreaPane9 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("a936019d-fdd9-416b-9411-34ec88862074"))
        DockAreaPane9.FloatingLocation = New System.Drawing.Point(147, 516)
        DockAreaPane9.Size = New System.Drawing.Size(314, 278)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8, DockAreaPane9})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredWindowWithIndicators
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.SideBySide
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Office2003OneNote
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 529)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 26
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1030, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 529)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 27
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1030, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 28
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 529)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1030, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 29
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 30
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow7)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(322, 529)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpAMC)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(317, 82)
        Me.DockableWindow1.TabIndex = 31
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpSwitchData)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 87)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(317, 179)
        Me.DockableWindow2.TabIndex = 32
        '
        'DockableWindow7
        '
        Me.DockableWindow7.Controls.Add(Me.NoteManagerControl1)
        Me.DockableWindow7.Location = New System.Drawing.Point(0, 271)
        Me.DockableWindow7.Name = "DockableWindow7"
        Me.DockableWindow7.Owner = Me.UltraDockManager1
        Me.DockableWindow7.Size = New System.Drawing.Size(317, 258)
        Me.DockableWindow7.TabIndex = 33
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(322, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(708, 529)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpConnectivity)
        Me.DockableWindow3.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(708, 506)
        Me.DockableWindow3.TabIndex = 34
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpAccountManagement)
        Me.DockableWindow4.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(708, 506)
        Me.DockableWindow4.TabIndex = 35
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpCustomerCode)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(708, 506)
        Me.DockableWindow5.TabIndex = 36
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.grpEquipmentServices)
        Me.DockableWindow6.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(708, 506)
        Me.DockableWindow6.TabIndex = 37
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(415, 226)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(322, 0)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(368, 226)
        Me.WindowDockingArea7.TabIndex = 32
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(389, 270)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(476, 300)
        Me.WindowDockingArea5.TabIndex = 33
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(317, 282)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(582, 330)
        Me.WindowDockingArea8.TabIndex = 0
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(314, 278)
        Me.WindowDockingArea9.TabIndex = 0
        '
        'FrmAS5300Detail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1030, 552)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmAS5300Detail"
        Me.Text = "FrmAS5300Detail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpAMC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAMC.ResumeLayout(False)
        CType(Me.grpSwitchData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSwitchData.ResumeLayout(False)
        CType(Me.grpConnectivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConnectivity.ResumeLayout(False)
        CType(Me.grpAccountManagement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAccountManagement.ResumeLayout(False)
        CType(Me.grpCustomerCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCustomerCode.ResumeLayout(False)
        CType(Me.grpEquipmentServices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEquipmentServices.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow7.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents grpSwitchData As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpConnectivity As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpEquipmentServices As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpAMC As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpAccountManagement As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpCustomerCode As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdCustomerCode As CAIRS.BilledAssignmentCustomerCodeManagementControl
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents NoteManagerControl1 As Unique.CAIRS.UI.NoteManagerControl
    Friend WithEvents DockableWindow7 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
