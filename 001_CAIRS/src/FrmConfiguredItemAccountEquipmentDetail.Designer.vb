<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfiguredItemAccountEquipmentDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("5decc440-638e-4bfe-ae51-5ac3cd49454d"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("7b31ba83-387c-4b8d-ac8f-a22c4e974c97"), New System.Guid("2269ead8-e3a3-4bc2-993b-64be33cbd14d"), 0, New System.Guid("5decc440-638e-4bfe-ae51-5ac3cd49454d"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("4d7157e3-6675-4f7c-9373-0d01781b7765"))
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("c4c2aeb4-dad1-4aec-896b-5c4dfe4f65c7"), New System.Guid("28566185-e56b-415c-8c41-f48a65c9ff18"), -1, New System.Guid("4d7157e3-6675-4f7c-9373-0d01781b7765"), -1)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("6db9975a-8a62-4a10-98ac-06a134e51cee"), New System.Guid("28566185-e56b-415c-8c41-f48a65c9ff18"), -1, New System.Guid("c4c2aeb4-dad1-4aec-896b-5c4dfe4f65c7"), -1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("60180846-742e-47cd-95fa-f7d1197b0132"), New System.Guid("9c7addd0-2495-4daa-961d-90d4880c5098"), 0, New System.Guid("c4c2aeb4-dad1-4aec-896b-5c4dfe4f65c7"), -1)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("bbeefe04-07d2-423a-88ec-b87e98869e03"), New System.Guid("708f9b01-cc6d-4e2b-9d98-0315f0875e95"), -1, New System.Guid("c4c2aeb4-dad1-4aec-896b-5c4dfe4f65c7"), -1)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("b4811bb4-0377-4e91-8c57-fc0650a0ee67"), New System.Guid("41600417-4e08-4364-87b8-186869c8057f"), 0, New System.Guid("4d7157e3-6675-4f7c-9373-0d01781b7765"), 0)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("9c7addd0-2495-4daa-961d-90d4880c5098"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("2269ead8-e3a3-4bc2-993b-64be33cbd14d"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("41600417-4e08-4364-87b8-186869c8057f"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("708f9b01-cc6d-4e2b-9d98-0315f0875e95"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("28566185-e56b-415c-8c41-f48a65c9ff18"))
        Me.amcConfiguredItem = New CAIRS.AddModifyDisplayControl
        Me.AccountManagementControl1 = New CAIRS.AccountManagementControl
        Me.cntAccountsForCalls = New CAIRS.AccountManagementForCallNumberControl
        Me.EquipmentOrServicesControl1 = New CAIRS.EquipmentOrServicesControl
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmConfiguredItemAccountEquipmentDetailAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.grpCustomerCode = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdCustomerCode = New CAIRS.BilledAssignmentCustomerCodeManagementControl
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.WindowDockingArea5.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        CType(Me.grpCustomerCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCustomerCode.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.SuspendLayout()
        '
        'amcConfiguredItem
        '
        Me.amcConfiguredItem.BackColor = System.Drawing.Color.White
        Me.amcConfiguredItem.BannerImage = Nothing
        Me.amcConfiguredItem.BannerLabelText = Nothing
        Me.amcConfiguredItem.BannerVisible = False
        Me.amcConfiguredItem.Caption = Nothing
        Me.amcConfiguredItem.DefaultCustomDisplayDataset = Nothing
        Me.amcConfiguredItem.DontRetrieveDropDown = Nothing
        Me.amcConfiguredItem.IsValidateParticularFields = False
        Me.amcConfiguredItem.Location = New System.Drawing.Point(0, 19)
        Me.amcConfiguredItem.LstLimitFieldVisibility = Nothing
        Me.amcConfiguredItem.ModelState = Nothing
        Me.amcConfiguredItem.Name = "amcConfiguredItem"
        Me.amcConfiguredItem.ShowBannerCaption = False
        Me.amcConfiguredItem.ShowCaption = False
        Me.amcConfiguredItem.ShowCardView = True
        Me.amcConfiguredItem.ShowImageSelectorOnByteField = True
        Me.amcConfiguredItem.Size = New System.Drawing.Size(884, 119)
        Me.amcConfiguredItem.SuspendDisplayCustomizationChangeSaving = False
        Me.amcConfiguredItem.TabIndex = 21
        '
        'AccountManagementControl1
        '
        Me.AccountManagementControl1.AllChargesCaption = Nothing
        Me.AccountManagementControl1.DefaultChargeType = Nothing
        Me.AccountManagementControl1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AccountManagementControl1.IncludeAllChargeTypes = False
        Me.AccountManagementControl1.Location = New System.Drawing.Point(0, 19)
        Me.AccountManagementControl1.Name = "AccountManagementControl1"
        Me.AccountManagementControl1.Size = New System.Drawing.Size(884, 95)
        Me.AccountManagementControl1.TabIndex = 22
        Me.AccountManagementControl1.WorkOrderInfo = Nothing
        '
        'cntAccountsForCalls
        '
        Me.cntAccountsForCalls.AllChargesCaption = Nothing
        Me.cntAccountsForCalls.DefaultChargeType = Nothing
        Me.cntAccountsForCalls.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntAccountsForCalls.IncludeAllChargeTypes = False
        Me.cntAccountsForCalls.Location = New System.Drawing.Point(0, 19)
        Me.cntAccountsForCalls.Name = "cntAccountsForCalls"
        Me.cntAccountsForCalls.Size = New System.Drawing.Size(884, 201)
        Me.cntAccountsForCalls.TabIndex = 30
        Me.cntAccountsForCalls.WorkOrderInfo = Nothing
        '
        'EquipmentOrServicesControl1
        '
        Me.EquipmentOrServicesControl1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EquipmentOrServicesControl1.Location = New System.Drawing.Point(0, 19)
        Me.EquipmentOrServicesControl1.Name = "EquipmentOrServicesControl1"
        Me.EquipmentOrServicesControl1.NumberSelectionVisible = False
        Me.EquipmentOrServicesControl1.Size = New System.Drawing.Size(884, 204)
        Me.EquipmentOrServicesControl1.TabIndex = 23
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Faster
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Office2007
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("4d7157e3-6675-4f7c-9373-0d01781b7765")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(2143, 238)
        DockableControlPane1.Control = Me.amcConfiguredItem
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(319, 27, 157, 84)
        DockableControlPane1.Size = New System.Drawing.Size(100, 59)
        DockableControlPane1.Text = "Configured Item"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane1.Size = New System.Drawing.Size(884, 138)
        DockAreaPane2.DockedBefore = New System.Guid("9c7addd0-2495-4daa-961d-90d4880c5098")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2211, 568)
        DockableGroupPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane2.Control = Me.grpCustomerCode
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(78, 189, 728, 260)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Customer Accounting"
        DockableControlPane3.Control = Me.AccountManagementControl1
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(75, 161, 568, 99)
        DockableControlPane3.Size = New System.Drawing.Size(100, 68)
        DockableControlPane3.Text = "Accounts for Equipment and Services"
        DockableControlPane4.Control = Me.cntAccountsForCalls
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(120, 102, 645, 200)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "Accounts for Calls"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableControlPane3, DockableControlPane4})
        DockableGroupPane1.Size = New System.Drawing.Size(100, 71)
        DockableControlPane5.Control = Me.EquipmentOrServicesControl1
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(75, 279, 521, 122)
        DockableControlPane5.Size = New System.Drawing.Size(100, 65)
        DockableControlPane5.Text = "Equipment and Services"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableGroupPane1, DockableControlPane5})
        DockAreaPane2.Size = New System.Drawing.Size(884, 473)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(674, 177)
        DockAreaPane3.DockedBefore = New System.Guid("2269ead8-e3a3-4bc2-993b-64be33cbd14d")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(2211, 568)
        DockAreaPane3.Size = New System.Drawing.Size(233, 100)
        DockAreaPane4.DockedBefore = New System.Guid("41600417-4e08-4364-87b8-186869c8057f")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(2143, 238)
        DockAreaPane4.Size = New System.Drawing.Size(293, 100)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(674, 177)
        DockAreaPane5.DockedBefore = New System.Guid("708f9b01-cc6d-4e2b-9d98-0315f0875e95")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(2315, 493)
        DockAreaPane5.Size = New System.Drawing.Size(100, 100)
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(263, 310)
        DockAreaPane6.Size = New System.Drawing.Size(343, 100)
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(2066, 395)
        DockAreaPane7.Size = New System.Drawing.Size(585, 254)
        UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7})
        UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.GhostedWindowWithOutline
        UltraDockManager1.HostControl = Me
        UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.BestFit
        UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Office2007Ribbon
        UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007
        '
        '_FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaLeft
        '
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaLeft.Name = "_FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaLeft"
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 616)
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaLeft.TabIndex = 0
        '
        '_FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaRight
        '
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaRight.Location = New System.Drawing.Point(884, 0)
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaRight.Name = "_FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaRight"
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 616)
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaRight.TabIndex = 1
        '
        '_FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaTop
        '
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaTop.Name = "_FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaTop"
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaTop.Size = New System.Drawing.Size(884, 0)
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaTop.TabIndex = 2
        '
        '_FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaBottom
        '
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 616)
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaBottom.Name = "_FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaBottom"
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaBottom.Size = New System.Drawing.Size(884, 0)
        Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaBottom.TabIndex = 3
        '
        '_FrmConfiguredItemAccountEquipmentDetailAutoHideControl
        '
        Me._FrmConfiguredItemAccountEquipmentDetailAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmConfiguredItemAccountEquipmentDetailAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmConfiguredItemAccountEquipmentDetailAutoHideControl.Name = "_FrmConfiguredItemAccountEquipmentDetailAutoHideControl"
        Me._FrmConfiguredItemAccountEquipmentDetailAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmConfiguredItemAccountEquipmentDetailAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmConfiguredItemAccountEquipmentDetailAutoHideControl.TabIndex = 4
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.amcConfiguredItem)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(884, 138)
        Me.DockableWindow1.TabIndex = 23
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(884, 143)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.AccountManagementControl1)
        Me.DockableWindow2.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(884, 116)
        Me.DockableWindow2.TabIndex = 25
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.cntAccountsForCalls)
        Me.DockableWindow3.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(884, 222)
        Me.DockableWindow3.TabIndex = 26
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 143)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(884, 473)
        Me.WindowDockingArea5.TabIndex = 22
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.EquipmentOrServicesControl1)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 250)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(884, 223)
        Me.DockableWindow4.TabIndex = 27
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(233, 100)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(293, 100)
        Me.WindowDockingArea4.TabIndex = 24
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(343, 100)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'grpCustomerCode
        '
        Me.grpCustomerCode.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.PanelDeprecated
        Me.grpCustomerCode.Controls.Add(Me.grdCustomerCode)
        Me.grpCustomerCode.Location = New System.Drawing.Point(0, 19)
        Me.grpCustomerCode.Name = "grpCustomerCode"
        Me.grpCustomerCode.Size = New System.Drawing.Size(884, 201)
        Me.grpCustomerCode.TabIndex = 32
        Me.grpCustomerCode.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdCustomerCode
        '
        Me.grdCustomerCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCustomerCode.Location = New System.Drawing.Point(2, 3)
        Me.grdCustomerCode.Name = "grdCustomerCode"
        Me.grdCustomerCode.Size = New System.Drawing.Size(880, 196)
        Me.grdCustomerCode.TabIndex = 0
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(585, 254)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpCustomerCode)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(884, 222)
        Me.DockableWindow5.TabIndex = 24
        '
        'FrmConfiguredItemAccountEquipmentDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 639)
        Me.Controls.Add(Me._FrmConfiguredItemAccountEquipmentDetailAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea5)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmConfiguredItemAccountEquipmentDetail"
        Me.Text = "FrmConfiguredItemAccountEquipmentDetail"
        Me.Controls.SetChildIndex(Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea5, 0)
        Me.Controls.SetChildIndex(Me._FrmConfiguredItemAccountEquipmentDetailAutoHideControl, 0)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.WindowDockingArea5.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        CType(Me.grpCustomerCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCustomerCode.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmConfiguredItemAccountEquipmentDetailAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmConfiguredItemAccountEquipmentDetailUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents amcConfiguredItem As CAIRS.AddModifyDisplayControl
    Friend WithEvents AccountManagementControl1 As CAIRS.AccountManagementControl
    Friend WithEvents EquipmentOrServicesControl1 As CAIRS.EquipmentOrServicesControl
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents cntAccountsForCalls As CAIRS.AccountManagementForCallNumberControl
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpCustomerCode As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdCustomerCode As CAIRS.BilledAssignmentCustomerCodeManagementControl
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea

End Class
