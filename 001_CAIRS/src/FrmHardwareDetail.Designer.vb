<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmHardwareDetail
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
        Me.components = New System.ComponentModel.Container()
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("7b389882-7e34-41e0-b6ed-1dfb6e53893b"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("c1eec475-eb34-4f46-ac6f-e654bae2f175"), New System.Guid("2cdb55d2-7e48-4805-b825-f45e4db21d07"), 0, New System.Guid("7b389882-7e34-41e0-b6ed-1dfb6e53893b"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("70cbe2e3-584f-46a6-add4-93437ed9c63a"), New System.Guid("3fb29522-f66a-40ef-8166-cace51dce5a9"), -1, New System.Guid("7b389882-7e34-41e0-b6ed-1dfb6e53893b"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("7f9b093c-1173-4ef8-b685-d75d0300e0ff"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("8afea2e3-fa6d-4321-aa1b-5879fe86a110"), New System.Guid("30e508be-5e6b-482e-b95e-840279e80067"), 0, New System.Guid("7f9b093c-1173-4ef8-b685-d75d0300e0ff"), -1)
        Dim DockableGroupPane2 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("5c693f83-f657-408e-811a-bb136cb65c83"), New System.Guid("fb8467fa-f78f-4616-9e28-1186092e9874"), -1, New System.Guid("7f9b093c-1173-4ef8-b685-d75d0300e0ff"), -1)
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("cf67d577-8df0-47d7-9440-b2bec4f7a271"), New System.Guid("fb8467fa-f78f-4616-9e28-1186092e9874"), -1, New System.Guid("5c693f83-f657-408e-811a-bb136cb65c83"), 0)
        Dim DockableControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("dcb8a8c8-73cd-4cc5-aa85-66944c81acae"), New System.Guid("3bb7b991-2856-4099-8d52-89a45b123c5a"), -1, New System.Guid("5c693f83-f657-408e-811a-bb136cb65c83"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("30e508be-5e6b-482e-b95e-840279e80067"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("3bb7b991-2856-4099-8d52-89a45b123c5a"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("2cdb55d2-7e48-4805-b825-f45e4db21d07"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("fb8467fa-f78f-4616-9e28-1186092e9874"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("3fb29522-f66a-40ef-8166-cace51dce5a9"))
        Me.grpHardware = New Infragistics.Win.Misc.UltraGroupBox
        Me.amcHardware = New CAIRS.AddModifyDisplayControl
        Me.NoteManagerControl1 = New Unique.CAIRS.UI.NoteManagerControl
        Me.grpEquipmentOrServices = New Infragistics.Win.Misc.UltraGroupBox
        Me.EquipmentOrServicesControl1 = New CAIRS.EquipmentOrServicesControl
        Me.grpCustomerCode = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdCustomerCode = New CAIRS.BilledAssignmentCustomerCodeManagementControl
        Me.grpAccountManagement = New Infragistics.Win.Misc.UltraGroupBox
        Me.AccountManagementControl1 = New CAIRS.AccountManagementControl
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        CType(Me.grpHardware, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHardware.SuspendLayout()
        CType(Me.grpEquipmentOrServices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEquipmentOrServices.SuspendLayout()
        CType(Me.grpCustomerCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCustomerCode.SuspendLayout()
        CType(Me.grpAccountManagement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAccountManagement.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpHardware
        '
        Me.grpHardware.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded
        Me.grpHardware.Controls.Add(Me.amcHardware)
        Me.grpHardware.Location = New System.Drawing.Point(0, 19)
        Me.grpHardware.Name = "grpHardware"
        Me.grpHardware.Size = New System.Drawing.Size(310, 355)
        Me.grpHardware.TabIndex = 26
        Me.grpHardware.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'amcHardware
        '
        Me.amcHardware.BackColor = System.Drawing.Color.White
        Me.amcHardware.BannerImage = Nothing
        Me.amcHardware.BannerLabelText = Nothing
        Me.amcHardware.BannerVisible = False
        Me.amcHardware.Caption = Nothing
        Me.amcHardware.DefaultCustomDisplayDataset = Nothing
        Me.amcHardware.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcHardware.DontRetrieveDropDown = Nothing
        Me.amcHardware.IsValidateParticularFields = False
        Me.amcHardware.Location = New System.Drawing.Point(2, 3)
        Me.amcHardware.LstLimitFieldVisibility = Nothing
        Me.amcHardware.ModelState = Nothing
        Me.amcHardware.Name = "amcHardware"
        Me.amcHardware.ShowBannerCaption = False
        Me.amcHardware.ShowCaption = False
        Me.amcHardware.ShowCardView = True
        Me.amcHardware.ShowImageSelectorOnByteField = True
        Me.amcHardware.Size = New System.Drawing.Size(306, 350)
        Me.amcHardware.SuspendDisplayCustomizationChangeSaving = False
        Me.amcHardware.TabIndex = 0
        '
        'NoteManagerControl1
        '
        Me.NoteManagerControl1.AllowCreateCategories = False
        Me.NoteManagerControl1.AllowManageCategories = False
        Me.NoteManagerControl1.AllowUpdateCategories = False
        Me.NoteManagerControl1.IsEnabled = False
        Me.NoteManagerControl1.Location = New System.Drawing.Point(0, 19)
        Me.NoteManagerControl1.Name = "NoteManagerControl1"
        Me.NoteManagerControl1.Size = New System.Drawing.Size(310, 204)
        Me.NoteManagerControl1.SubjectVisibility = System.Windows.Visibility.Visible
        Me.NoteManagerControl1.TabIndex = 26
        '
        'grpEquipmentOrServices
        '
        Me.grpEquipmentOrServices.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded
        Me.grpEquipmentOrServices.Controls.Add(Me.EquipmentOrServicesControl1)
        Me.grpEquipmentOrServices.Location = New System.Drawing.Point(0, 19)
        Me.grpEquipmentOrServices.Name = "grpEquipmentOrServices"
        Me.grpEquipmentOrServices.Size = New System.Drawing.Size(962, 283)
        Me.grpEquipmentOrServices.TabIndex = 28
        Me.grpEquipmentOrServices.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'EquipmentOrServicesControl1
        '
        Me.EquipmentOrServicesControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EquipmentOrServicesControl1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EquipmentOrServicesControl1.Location = New System.Drawing.Point(2, 3)
        Me.EquipmentOrServicesControl1.Name = "EquipmentOrServicesControl1"
        Me.EquipmentOrServicesControl1.NumberSelectionVisible = False
        Me.EquipmentOrServicesControl1.Size = New System.Drawing.Size(958, 278)
        Me.EquipmentOrServicesControl1.TabIndex = 0
        '
        'grpCustomerCode
        '
        Me.grpCustomerCode.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded
        Me.grpCustomerCode.Controls.Add(Me.grdCustomerCode)
        Me.grpCustomerCode.Location = New System.Drawing.Point(0, 19)
        Me.grpCustomerCode.Name = "grpCustomerCode"
        Me.grpCustomerCode.Size = New System.Drawing.Size(962, 251)
        Me.grpCustomerCode.TabIndex = 33
        Me.grpCustomerCode.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdCustomerCode
        '
        Me.grdCustomerCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCustomerCode.Location = New System.Drawing.Point(2, 3)
        Me.grdCustomerCode.Name = "grdCustomerCode"
        Me.grdCustomerCode.Size = New System.Drawing.Size(958, 246)
        Me.grdCustomerCode.TabIndex = 0
        '
        'grpAccountManagement
        '
        Me.grpAccountManagement.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded
        Me.grpAccountManagement.Controls.Add(Me.AccountManagementControl1)
        Me.grpAccountManagement.Location = New System.Drawing.Point(0, 19)
        Me.grpAccountManagement.Name = "grpAccountManagement"
        Me.grpAccountManagement.Size = New System.Drawing.Size(962, 251)
        Me.grpAccountManagement.TabIndex = 27
        Me.grpAccountManagement.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'AccountManagementControl1
        '
        Me.AccountManagementControl1.AllChargesCaption = Nothing
        Me.AccountManagementControl1.DefaultChargeType = Nothing
        Me.AccountManagementControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AccountManagementControl1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AccountManagementControl1.IncludeAllChargeTypes = False
        Me.AccountManagementControl1.Location = New System.Drawing.Point(2, 3)
        Me.AccountManagementControl1.Name = "AccountManagementControl1"
        Me.AccountManagementControl1.Size = New System.Drawing.Size(958, 246)
        Me.AccountManagementControl1.TabIndex = 0
        Me.AccountManagementControl1.WorkOrderInfo = Nothing
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Immediate
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.VS2005
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("7f9b093c-1173-4ef8-b685-d75d0300e0ff")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1227, 436)
        DockableControlPane1.Control = Me.grpHardware
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(320, 323, 384, 156)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "Hardware Information"
        DockableControlPane2.Control = Me.NoteManagerControl1
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 523, 449)
        DockableControlPane2.Size = New System.Drawing.Size(100, 60)
        DockableControlPane2.Text = "Notes"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(310, 602)
        DockAreaPane2.DockedBefore = New System.Guid("30e508be-5e6b-482e-b95e-840279e80067")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2138, 410)
        DockableControlPane3.Control = Me.grpEquipmentOrServices
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(596, 100, 384, 156)
        DockableControlPane3.Size = New System.Drawing.Size(100, 93)
        DockableControlPane3.Text = "Equipment and Services"
        DockableGroupPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane6.Control = Me.grpCustomerCode
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(319, 245, 639, 135)
        DockableControlPane6.Size = New System.Drawing.Size(100, 100)
        DockableControlPane6.Text = "Customer Accounting"
        DockableControlPane7.Control = Me.grpAccountManagement
        DockableControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(170, 100, 384, 156)
        DockableControlPane7.Size = New System.Drawing.Size(100, 91)
        DockableControlPane7.Text = "Account Management"
        DockableGroupPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane6, DockableControlPane7})
        DockableGroupPane2.SelectedTabIndex = 1
        DockableGroupPane2.Size = New System.Drawing.Size(100, 91)
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3, DockableGroupPane2})
        DockAreaPane2.SelectedTabIndex = 1
        DockAreaPane2.Size = New System.Drawing.Size(962, 602)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(688, 610)
        DockAreaPane3.DockedBefore = New System.Guid("3bb7b991-2856-4099-8d52-89a45b123c5a")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(2138, 410)
        DockAreaPane3.Size = New System.Drawing.Size(808, 312)
        DockAreaPane4.DockedBefore = New System.Guid("2cdb55d2-7e48-4805-b825-f45e4db21d07")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1578, 468)
        DockAreaPane4.Size = New System.Drawing.Size(732, 277)
        DockAreaPane5.DockedBefore = New System.Guid("fb8467fa-f78f-4616-9e28-1186092e9874")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1227, 436)
        DockAreaPane5.Size = New System.Drawing.Size(310, 458)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(310, 583)
        DockAreaPane6.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane6.DockedBefore = New System.Guid("3fb29522-f66a-40ef-8166-cace51dce5a9")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(2488, 402)
        DockAreaPane6.Size = New System.Drawing.Size(656, 230)
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(124, 457)
        DockAreaPane7.Size = New System.Drawing.Size(278, 227)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.Complex
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.Flow
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VS2008
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.HwndHost
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 583)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1021, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 583)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1021, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 583)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1021, 0)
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
        Me.DockableWindow1.Controls.Add(Me.grpHardware)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(310, 374)
        Me.DockableWindow1.TabIndex = 26
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(315, 602)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.NoteManagerControl1)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 379)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(310, 223)
        Me.DockableWindow5.TabIndex = 27
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpEquipmentOrServices)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(962, 302)
        Me.DockableWindow2.TabIndex = 28
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(315, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(962, 602)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpCustomerCode)
        Me.DockableWindow3.Location = New System.Drawing.Point(-10000, 307)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(962, 272)
        Me.DockableWindow3.TabIndex = 29
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpAccountManagement)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 307)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(962, 272)
        Me.DockableWindow4.TabIndex = 30
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(315, 0)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(808, 312)
        Me.WindowDockingArea5.TabIndex = 27
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(732, 277)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(310, 458)
        Me.WindowDockingArea1.TabIndex = 28
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(656, 230)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(278, 227)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'FrmHardwareDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1277, 625)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmHardwareDetail"
        Me.Text = "Hardware"
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpHardware, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHardware.ResumeLayout(False)
        CType(Me.grpEquipmentOrServices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEquipmentOrServices.ResumeLayout(False)
        CType(Me.grpCustomerCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCustomerCode.ResumeLayout(False)
        CType(Me.grpAccountManagement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAccountManagement.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents grpEquipmentOrServices As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpAccountManagement As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpHardware As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents EquipmentOrServicesControl1 As CAIRS.EquipmentOrServicesControl
    Friend WithEvents AccountManagementControl1 As CAIRS.AccountManagementControl
    Friend WithEvents amcHardware As CAIRS.AddModifyDisplayControl
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpCustomerCode As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdCustomerCode As CAIRS.BilledAssignmentCustomerCodeManagementControl
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents NoteManagerControl1 As Unique.CAIRS.UI.NoteManagerControl
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
