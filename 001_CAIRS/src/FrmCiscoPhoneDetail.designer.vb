<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCiscoPhoneDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("fa75d18d-b75e-470d-bd1c-54d5fdb690af"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3c5f5a13-4b58-4ece-a9b8-deb28a4d48ed"), New System.Guid("b0824b59-f588-4786-ba48-eda7bfc60c54"), 0, New System.Guid("fa75d18d-b75e-470d-bd1c-54d5fdb690af"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("0a7fdaae-2175-4345-bc02-68ac8dd5f3ad"), New System.Guid("b0824b59-f588-4786-ba48-eda7bfc60c54"), 1, New System.Guid("fa75d18d-b75e-470d-bd1c-54d5fdb690af"), 0)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("8344f399-22fe-4bdb-bc22-85fcb0de948f"), New System.Guid("d3d84611-0db8-45cb-9b78-46f328cd7311"), -1, New System.Guid("fa75d18d-b75e-470d-bd1c-54d5fdb690af"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("b3da718e-39b6-4c1e-a478-6eb7ff94ceea"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("787da40e-36e9-4248-80dd-d6da3e4aab17"), New System.Guid("24d3a9c8-f696-4424-a6bf-d59e756c29b0"), 0, New System.Guid("b3da718e-39b6-4c1e-a478-6eb7ff94ceea"), 0)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("64838e48-341b-4716-8148-62183ba6feef"), New System.Guid("d6493e6b-6936-411d-a1fc-b41a32a2696b"), -1, New System.Guid("b3da718e-39b6-4c1e-a478-6eb7ff94ceea"), -1)
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("d7a4b5b2-9949-40e8-944b-075faf912579"), New System.Guid("c365e3b5-2ed2-4f17-b3e3-d7a3e24caf2a"), 0, New System.Guid("b3da718e-39b6-4c1e-a478-6eb7ff94ceea"), 1)
        Dim DockableControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("64f8100b-4d24-4d3c-add3-0ffafc4d464d"), New System.Guid("df47e489-ff41-4540-bf39-8f47d9980a50"), -1, New System.Guid("b3da718e-39b6-4c1e-a478-6eb7ff94ceea"), 2)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("81562deb-ec97-4df2-a246-735582316173"))
        Dim DockableControlPane8 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("4c529db7-db55-4d03-a9a4-0589a2ad77ae"), New System.Guid("082247f7-8742-4234-8fb5-a95695b4bc05"), 0, New System.Guid("81562deb-ec97-4df2-a246-735582316173"), 0)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("df47e489-ff41-4540-bf39-8f47d9980a50"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("c365e3b5-2ed2-4f17-b3e3-d7a3e24caf2a"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("24d3a9c8-f696-4424-a6bf-d59e756c29b0"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("082247f7-8742-4234-8fb5-a95695b4bc05"))
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("b0824b59-f588-4786-ba48-eda7bfc60c54"))
        Dim DockAreaPane9 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("d6493e6b-6936-411d-a1fc-b41a32a2696b"))
        Dim DockAreaPane10 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("d3d84611-0db8-45cb-9b78-46f328cd7311"))
        Me.amcCiscoPhone = New CAIRS.AddModifyDisplayControl()
        Me.cntDeviceSummaryList = New Unique.CAIRS.UI.SwitchAPI.DeviceSummaryListControl()
        Me.NoteManagerControl1 = New Unique.CAIRS.UI.NoteManagerControl()
        Me.grpConnectivity = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntConnectivity = New CAIRS.FacilitiesConnectivityControl()
        Me.grpCustomerCode = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdCustomerCode = New CAIRS.BilledAssignmentCustomerCodeManagementControl()
        Me.grpAccountManagement = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntAccountsForCallRecords = New CAIRS.AccountManagementForCallNumberControl()
        Me.grpEquipmentAndServices = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntEquipmentAndServices = New CAIRS.EquipmentOrServicesControl()
        Me.CiscoSwitchInformationControl1 = New Unique.CAIRS.UI.SwitchAPI.DeviceItemDetailControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow7 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow8 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea10 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea11 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea12 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpConnectivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConnectivity.SuspendLayout()
        CType(Me.grpCustomerCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCustomerCode.SuspendLayout()
        CType(Me.grpAccountManagement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAccountManagement.SuspendLayout()
        CType(Me.grpEquipmentAndServices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEquipmentAndServices.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow7.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.WindowDockingArea4.SuspendLayout()
        Me.DockableWindow8.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.WindowDockingArea5.SuspendLayout()
        Me.SuspendLayout()
        '
        'amcCiscoPhone
        '
        Me.amcCiscoPhone.BackColor = System.Drawing.Color.White
        Me.amcCiscoPhone.BannerImage = Nothing
        Me.amcCiscoPhone.BannerLabelText = Nothing
        Me.amcCiscoPhone.BannerVisible = False
        Me.amcCiscoPhone.Caption = Nothing
        Me.amcCiscoPhone.DefaultCustomDisplayDataset = Nothing
        Me.amcCiscoPhone.DontRetrieveDropDown = Nothing
        Me.amcCiscoPhone.IsValidateParticularFields = False
        Me.amcCiscoPhone.Location = New System.Drawing.Point(0, 19)
        Me.amcCiscoPhone.LstLimitFieldVisibility = Nothing
        Me.amcCiscoPhone.ModelState = Nothing
        Me.amcCiscoPhone.Name = "amcCiscoPhone"
        Me.amcCiscoPhone.ShowBannerCaption = False
        Me.amcCiscoPhone.ShowCaption = False
        Me.amcCiscoPhone.ShowCardView = True
        Me.amcCiscoPhone.ShowImageSelectorOnByteField = True
        Me.amcCiscoPhone.Size = New System.Drawing.Size(247, 54)
        Me.amcCiscoPhone.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCiscoPhone.TabIndex = 26
        '
        'cntDeviceSummaryList
        '
        Me.cntDeviceSummaryList.Location = New System.Drawing.Point(0, 19)
        Me.cntDeviceSummaryList.Name = "cntDeviceSummaryList"
        Me.cntDeviceSummaryList.Size = New System.Drawing.Size(247, 282)
        Me.cntDeviceSummaryList.TabIndex = 26
        '
        'NoteManagerControl1
        '
        Me.NoteManagerControl1.AllowCreateCategories = False
        Me.NoteManagerControl1.AllowManageCategories = False
        Me.NoteManagerControl1.AllowUpdateCategories = False
        Me.NoteManagerControl1.IsEnabled = False
        Me.NoteManagerControl1.Location = New System.Drawing.Point(0, 19)
        Me.NoteManagerControl1.Name = "NoteManagerControl1"
        Me.NoteManagerControl1.Size = New System.Drawing.Size(247, 243)
        Me.NoteManagerControl1.SubjectVisibility = System.Windows.Visibility.Visible
        Me.NoteManagerControl1.TabIndex = 26
        '
        'grpConnectivity
        '
        Me.grpConnectivity.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpConnectivity.Controls.Add(Me.cntConnectivity)
        Me.grpConnectivity.Location = New System.Drawing.Point(0, 19)
        Me.grpConnectivity.Name = "grpConnectivity"
        Me.grpConnectivity.Size = New System.Drawing.Size(847, 116)
        Me.grpConnectivity.TabIndex = 27
        Me.grpConnectivity.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'cntConnectivity
        '
        Me.cntConnectivity.BackColor = System.Drawing.SystemColors.Control
        Me.cntConnectivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntConnectivity.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntConnectivity.Location = New System.Drawing.Point(2, 3)
        Me.cntConnectivity.Name = "cntConnectivity"
        Me.cntConnectivity.Size = New System.Drawing.Size(843, 111)
        Me.cntConnectivity.TabIndex = 0
        '
        'grpCustomerCode
        '
        Me.grpCustomerCode.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpCustomerCode.Controls.Add(Me.grdCustomerCode)
        Me.grpCustomerCode.Location = New System.Drawing.Point(0, 19)
        Me.grpCustomerCode.Name = "grpCustomerCode"
        Me.grpCustomerCode.Size = New System.Drawing.Size(847, 116)
        Me.grpCustomerCode.TabIndex = 32
        Me.grpCustomerCode.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdCustomerCode
        '
        Me.grdCustomerCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCustomerCode.Location = New System.Drawing.Point(2, 3)
        Me.grdCustomerCode.Name = "grdCustomerCode"
        Me.grdCustomerCode.Size = New System.Drawing.Size(843, 111)
        Me.grdCustomerCode.TabIndex = 0
        '
        'grpAccountManagement
        '
        Me.grpAccountManagement.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpAccountManagement.Controls.Add(Me.cntAccountsForCallRecords)
        Me.grpAccountManagement.Location = New System.Drawing.Point(0, 19)
        Me.grpAccountManagement.Name = "grpAccountManagement"
        Me.grpAccountManagement.Size = New System.Drawing.Size(847, 460)
        Me.grpAccountManagement.TabIndex = 27
        Me.grpAccountManagement.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'cntAccountsForCallRecords
        '
        Me.cntAccountsForCallRecords.AllChargesCaption = Nothing
        Me.cntAccountsForCallRecords.DefaultChargeType = Nothing
        Me.cntAccountsForCallRecords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntAccountsForCallRecords.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntAccountsForCallRecords.IncludeAllChargeTypes = False
        Me.cntAccountsForCallRecords.Location = New System.Drawing.Point(2, 3)
        Me.cntAccountsForCallRecords.Name = "cntAccountsForCallRecords"
        Me.cntAccountsForCallRecords.Size = New System.Drawing.Size(843, 455)
        Me.cntAccountsForCallRecords.TabIndex = 29
        Me.cntAccountsForCallRecords.WorkOrderInfo = Nothing
        '
        'grpEquipmentAndServices
        '
        Me.grpEquipmentAndServices.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpEquipmentAndServices.Controls.Add(Me.cntEquipmentAndServices)
        Me.grpEquipmentAndServices.Location = New System.Drawing.Point(0, 19)
        Me.grpEquipmentAndServices.Name = "grpEquipmentAndServices"
        Me.grpEquipmentAndServices.Size = New System.Drawing.Size(247, 241)
        Me.grpEquipmentAndServices.TabIndex = 28
        Me.grpEquipmentAndServices.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'cntEquipmentAndServices
        '
        Me.cntEquipmentAndServices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntEquipmentAndServices.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntEquipmentAndServices.Location = New System.Drawing.Point(2, 3)
        Me.cntEquipmentAndServices.Name = "cntEquipmentAndServices"
        Me.cntEquipmentAndServices.NumberSelectionVisible = True
        Me.cntEquipmentAndServices.Size = New System.Drawing.Size(243, 236)
        Me.cntEquipmentAndServices.TabIndex = 30
        '
        'CiscoSwitchInformationControl1
        '
        Me.CiscoSwitchInformationControl1.IsReadOnly = False
        Me.CiscoSwitchInformationControl1.Location = New System.Drawing.Point(0, 19)
        Me.CiscoSwitchInformationControl1.Name = "CiscoSwitchInformationControl1"
        Me.CiscoSwitchInformationControl1.Size = New System.Drawing.Size(847, 462)
        Me.CiscoSwitchInformationControl1.TabIndex = 26
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.T200MilliSec
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.VisualStudio2005
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("b3da718e-39b6-4c1e-a478-6eb7ff94ceea")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1206, 456)
        DockableControlPane1.Control = Me.amcCiscoPhone
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(65, 21, 150, 135)
        DockableControlPane1.Size = New System.Drawing.Size(100, 11)
        DockableControlPane1.Text = "Information from cairs.net"
        DockableControlPane2.Control = Me.cntDeviceSummaryList
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 378, 495)
        DockableControlPane2.Size = New System.Drawing.Size(100, 46)
        DockableControlPane2.Text = "Switch Summary Information"
        DockableControlPane3.Control = Me.NoteManagerControl1
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 523, 449)
        DockableControlPane3.Size = New System.Drawing.Size(100, 40)
        DockableControlPane3.Text = "Notes"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2, DockableControlPane3})
        DockAreaPane1.SelectedTabIndex = 2
        DockAreaPane1.Size = New System.Drawing.Size(247, 646)
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane2.DockedBefore = New System.Guid("81562deb-ec97-4df2-a246-735582316173")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1656, 137)
        DockableControlPane4.Control = Me.grpConnectivity
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 615, 329)
        DockableControlPane4.Size = New System.Drawing.Size(100, 73)
        DockableControlPane4.Text = "Connectivity"
        DockableControlPane5.Control = Me.grpCustomerCode
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(185, 204, 728, 260)
        DockableControlPane5.Size = New System.Drawing.Size(100, 100)
        DockableControlPane5.Text = "Customer Accounting"
        DockableControlPane6.Control = Me.grpAccountManagement
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 441, 280)
        DockableControlPane6.Size = New System.Drawing.Size(100, 100)
        DockableControlPane6.Text = "Account Management"
        DockableControlPane7.Control = Me.grpEquipmentAndServices
        DockableControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(335, 177, 546, 280)
        DockableControlPane7.Size = New System.Drawing.Size(100, 100)
        DockableControlPane7.Text = "Equipment and Services"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4, DockableControlPane5, DockableControlPane6, DockableControlPane7})
        DockAreaPane2.Size = New System.Drawing.Size(847, 160)
        DockAreaPane3.DockedBefore = New System.Guid("df47e489-ff41-4540-bf39-8f47d9980a50")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1722, 695)
        DockableControlPane8.Control = Me.CiscoSwitchInformationControl1
        DockableControlPane8.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 593, 564)
        DockableControlPane8.Size = New System.Drawing.Size(100, 207)
        DockableControlPane8.Text = "Switch Detail Information"
        DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane8})
        DockAreaPane3.Size = New System.Drawing.Size(847, 481)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(1029, 160)
        DockAreaPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane4.DockedBefore = New System.Guid("c365e3b5-2ed2-4f17-b3e3-d7a3e24caf2a")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1628, 188)
        DockAreaPane4.Size = New System.Drawing.Size(833, 124)
        DockAreaPane5.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane5.DockedBefore = New System.Guid("24d3a9c8-f696-4424-a6bf-d59e756c29b0")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1569, 182)
        DockAreaPane5.Size = New System.Drawing.Size(833, 124)
        DockAreaPane6.DockedBefore = New System.Guid("082247f7-8742-4234-8fb5-a95695b4bc05")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(1656, 137)
        DockAreaPane6.Size = New System.Drawing.Size(577, 160)
        DockAreaPane6.UnfilledSize = New System.Drawing.Size(1155, 761)
        DockAreaPane7.DockedBefore = New System.Guid("b0824b59-f588-4786-ba48-eda7bfc60c54")
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(1722, 695)
        DockAreaPane7.Size = New System.Drawing.Size(577, 160)
        DockAreaPane7.UnfilledSize = New System.Drawing.Size(1155, 761)
        DockAreaPane8.DockedBefore = New System.Guid("d6493e6b-6936-411d-a1fc-b41a32a2696b")
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(1206, 456)
        DockAreaPane8.Size = New System.Drawing.Size(302, 148)
        DockAreaPane8.UnfilledSize = New System.Drawing.Size(1099, 241)
        DockAreaPane9.DockedBefore = New System.Guid("d3d84611-0db8-45cb-9b78-46f328cd7311")
        DockAreaPane9.FloatingLocation = New System.Drawing.Point(2172, 189)
        DockAreaPane9.Size = New System.Drawing.Size(781, 214)
        DockAreaPane10.FloatingLocation = New System.Drawing.Point(155, 517)
        DockAreaPane10.Size = New System.Drawing.Size(283, 266)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8, DockAreaPane9, DockAreaPane10})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.ToolWindow
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.CascadingTabGroups
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.ExcelDefault
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VisualStudio2005
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 646)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1099, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 646)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1099, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 646)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1099, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 24
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 25
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.amcCiscoPhone)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(247, 73)
        Me.DockableWindow1.TabIndex = 26
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.cntDeviceSummaryList)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 78)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(247, 301)
        Me.DockableWindow3.TabIndex = 27
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.NoteManagerControl1)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 384)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(247, 262)
        Me.DockableWindow4.TabIndex = 28
        '
        'DockableWindow7
        '
        Me.DockableWindow7.Controls.Add(Me.grpConnectivity)
        Me.DockableWindow7.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow7.Name = "DockableWindow7"
        Me.DockableWindow7.Owner = Me.UltraDockManager1
        Me.DockableWindow7.Size = New System.Drawing.Size(847, 137)
        Me.DockableWindow7.TabIndex = 29
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpCustomerCode)
        Me.DockableWindow2.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(847, 137)
        Me.DockableWindow2.TabIndex = 30
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpAccountManagement)
        Me.DockableWindow5.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(847, 481)
        Me.DockableWindow5.TabIndex = 31
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(252, 646)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'DockableWindow8
        '
        Me.DockableWindow8.Controls.Add(Me.grpEquipmentAndServices)
        Me.DockableWindow8.Location = New System.Drawing.Point(-10000, 384)
        Me.DockableWindow8.Name = "DockableWindow8"
        Me.DockableWindow8.Owner = Me.UltraDockManager1
        Me.DockableWindow8.Size = New System.Drawing.Size(247, 262)
        Me.DockableWindow8.TabIndex = 32
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow7)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow8)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(252, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(847, 165)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.CiscoSwitchInformationControl1)
        Me.DockableWindow6.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(847, 481)
        Me.DockableWindow6.TabIndex = 33
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(252, 165)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(847, 481)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea10
        '
        Me.WindowDockingArea10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea10.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea10.Name = "WindowDockingArea10"
        Me.WindowDockingArea10.Owner = Me.UltraDockManager1
        Me.WindowDockingArea10.Size = New System.Drawing.Size(833, 124)
        Me.WindowDockingArea10.TabIndex = 0
        '
        'WindowDockingArea11
        '
        Me.WindowDockingArea11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea11.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea11.Name = "WindowDockingArea11"
        Me.WindowDockingArea11.Owner = Me.UltraDockManager1
        Me.WindowDockingArea11.Size = New System.Drawing.Size(833, 124)
        Me.WindowDockingArea11.TabIndex = 0
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(252, 165)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(577, 160)
        Me.WindowDockingArea7.TabIndex = 34
        '
        'WindowDockingArea12
        '
        Me.WindowDockingArea12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea12.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea12.Location = New System.Drawing.Point(252, 0)
        Me.WindowDockingArea12.Name = "WindowDockingArea12"
        Me.WindowDockingArea12.Owner = Me.UltraDockManager1
        Me.WindowDockingArea12.Size = New System.Drawing.Size(577, 160)
        Me.WindowDockingArea12.TabIndex = 35
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(302, 148)
        Me.WindowDockingArea6.TabIndex = 36
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(781, 214)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(283, 266)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'FrmCiscoPhoneDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1099, 669)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea5)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me.WindowDockingArea4)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmCiscoPhoneDetail"
        Me.Text = "FrmCiscoPhoneDetail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea4, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea5, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpConnectivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConnectivity.ResumeLayout(False)
        CType(Me.grpCustomerCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCustomerCode.ResumeLayout(False)
        CType(Me.grpAccountManagement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAccountManagement.ResumeLayout(False)
        CType(Me.grpEquipmentAndServices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEquipmentAndServices.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow7.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.WindowDockingArea4.ResumeLayout(False)
        Me.DockableWindow8.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.WindowDockingArea5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents cntEquipmentAndServices As EquipmentOrServicesControl
    Friend WithEvents cntAccountsForCallRecords As AccountManagementForCallNumberControl
    Friend WithEvents amcCiscoPhone As AddModifyDisplayControl
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents cntDeviceSummaryList As Unique.CAIRS.UI.SwitchAPI.DeviceSummaryListControl
    Friend WithEvents CiscoSwitchInformationControl1 As Unique.CAIRS.UI.SwitchAPI.DeviceItemDetailControl
    Friend WithEvents grpConnectivity As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cntConnectivity As CAIRS.FacilitiesConnectivityControl
    Friend WithEvents DockableWindow7 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents grpAccountManagement As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpEquipmentAndServices As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea12 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea10 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea11 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpCustomerCode As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdCustomerCode As BilledAssignmentCustomerCodeManagementControl
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents NoteManagerControl1 As Unique.CAIRS.UI.NoteManagerControl
    Friend WithEvents DockableWindow8 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
