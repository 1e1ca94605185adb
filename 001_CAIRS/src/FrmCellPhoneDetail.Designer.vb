<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCellPhoneDetail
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        Me.components = New System.ComponentModel.Container()
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("c170e584-4587-4b03-b527-1f7fba7b874e"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f099e9eb-2f1f-4808-b5eb-ea832e18e08e"), New System.Guid("8a02f2f1-7cf2-4cc3-9b82-b55a46f51460"), 0, New System.Guid("c170e584-4587-4b03-b527-1f7fba7b874e"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("c636ae92-233b-4abd-b386-363fe14f8b58"), New System.Guid("b975122e-dcf0-4672-aae8-c7f9b22531a3"), -1, New System.Guid("c170e584-4587-4b03-b527-1f7fba7b874e"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("3483f8e8-9e19-4b79-91af-db2b65cc3583"))
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("814e3d7a-4022-4904-83ad-a72755d8ed2a"), New System.Guid("e952eb2d-176c-4661-b793-c747964def61"), -1, New System.Guid("3483f8e8-9e19-4b79-91af-db2b65cc3583"), -1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3b7c9cef-2e63-44e0-bf92-61b7431d8f96"), New System.Guid("e952eb2d-176c-4661-b793-c747964def61"), -1, New System.Guid("814e3d7a-4022-4904-83ad-a72755d8ed2a"), 1)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("fea20498-b534-4716-b881-0cc1124e543b"), New System.Guid("d2c95fa3-19b2-4959-972a-9620db3ea1aa"), -1, New System.Guid("814e3d7a-4022-4904-83ad-a72755d8ed2a"), -1)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("fb23828a-ba92-41bf-b406-b11dc1e667cc"), New System.Guid("093120dc-d475-4d7c-a068-0312e65d81f8"), -1, New System.Guid("3483f8e8-9e19-4b79-91af-db2b65cc3583"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("093120dc-d475-4d7c-a068-0312e65d81f8"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("8a02f2f1-7cf2-4cc3-9b82-b55a46f51460"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("d2c95fa3-19b2-4959-972a-9620db3ea1aa"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("e952eb2d-176c-4661-b793-c747964def61"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("b975122e-dcf0-4672-aae8-c7f9b22531a3"))
        Me.amcCellPhoneMain = New CAIRS.AddModifyDisplayControl()
        Me.NoteManagerControl1 = New Unique.CAIRS.UI.NoteManagerControl()
        Me.cellPhoneAccountManagement = New CAIRS.AccountManagementForCallNumberControl()
        Me.grpCustomerCode = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdCustomerCode = New CAIRS.BilledAssignmentCustomerCodeManagementControl()
        Me.cellPhoneEquipment = New CAIRS.EquipmentOrServicesControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpCustomerCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCustomerCode.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.SuspendLayout()
        '
        'amcCellPhoneMain
        '
        Me.amcCellPhoneMain.BackColor = System.Drawing.Color.White
        Me.amcCellPhoneMain.BannerImage = Nothing
        Me.amcCellPhoneMain.BannerLabelText = Nothing
        Me.amcCellPhoneMain.BannerVisible = False
        Me.amcCellPhoneMain.Caption = Nothing
        Me.amcCellPhoneMain.DefaultCustomDisplayDataset = Nothing
        Me.amcCellPhoneMain.DontRetrieveDropDown = Nothing
        Me.amcCellPhoneMain.IsValidateParticularFields = False
        Me.amcCellPhoneMain.Location = New System.Drawing.Point(0, 19)
        Me.amcCellPhoneMain.LstLimitFieldVisibility = Nothing
        Me.amcCellPhoneMain.ModelState = Nothing
        Me.amcCellPhoneMain.Name = "amcCellPhoneMain"
        Me.amcCellPhoneMain.ShowBannerCaption = False
        Me.amcCellPhoneMain.ShowCaption = False
        Me.amcCellPhoneMain.ShowCardView = True
        Me.amcCellPhoneMain.ShowImageSelectorOnByteField = True
        Me.amcCellPhoneMain.Size = New System.Drawing.Size(356, 327)
        Me.amcCellPhoneMain.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCellPhoneMain.TabIndex = 26
        '
        'NoteManagerControl1
        '
        Me.NoteManagerControl1.AllowCreateCategories = False
        Me.NoteManagerControl1.AllowManageCategories = False
        Me.NoteManagerControl1.AllowUpdateCategories = False
        Me.NoteManagerControl1.IsEnabled = False
        Me.NoteManagerControl1.Location = New System.Drawing.Point(0, 19)
        Me.NoteManagerControl1.Name = "NoteManagerControl1"
        Me.NoteManagerControl1.Size = New System.Drawing.Size(356, 216)
        Me.NoteManagerControl1.SubjectVisibility = System.Windows.Visibility.Visible
        Me.NoteManagerControl1.TabIndex = 31
        '
        'cellPhoneAccountManagement
        '
        Me.cellPhoneAccountManagement.AllChargesCaption = Nothing
        Me.cellPhoneAccountManagement.DefaultChargeType = Nothing
        Me.cellPhoneAccountManagement.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cellPhoneAccountManagement.IncludeAllChargeTypes = False
        Me.cellPhoneAccountManagement.Location = New System.Drawing.Point(0, 19)
        Me.cellPhoneAccountManagement.Name = "cellPhoneAccountManagement"
        Me.cellPhoneAccountManagement.Size = New System.Drawing.Size(728, 260)
        Me.cellPhoneAccountManagement.TabIndex = 29
        Me.cellPhoneAccountManagement.WorkOrderInfo = Nothing
        '
        'grpCustomerCode
        '
        Me.grpCustomerCode.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpCustomerCode.Controls.Add(Me.grdCustomerCode)
        Me.grpCustomerCode.Location = New System.Drawing.Point(0, 19)
        Me.grpCustomerCode.Name = "grpCustomerCode"
        Me.grpCustomerCode.Size = New System.Drawing.Size(728, 260)
        Me.grpCustomerCode.TabIndex = 31
        Me.grpCustomerCode.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.VS2005
        '
        'grdCustomerCode
        '
        Me.grdCustomerCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCustomerCode.Location = New System.Drawing.Point(2, 3)
        Me.grdCustomerCode.Name = "grdCustomerCode"
        Me.grdCustomerCode.Size = New System.Drawing.Size(724, 255)
        Me.grdCustomerCode.TabIndex = 0
        '
        'cellPhoneEquipment
        '
        Me.cellPhoneEquipment.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cellPhoneEquipment.Location = New System.Drawing.Point(0, 19)
        Me.cellPhoneEquipment.Name = "cellPhoneEquipment"
        Me.cellPhoneEquipment.NumberSelectionVisible = True
        Me.cellPhoneEquipment.Size = New System.Drawing.Size(728, 258)
        Me.cellPhoneEquipment.TabIndex = 27
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Show_Close_And_Pin_Buttons
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("3483f8e8-9e19-4b79-91af-db2b65cc3583")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(-219, 447)
        DockableControlPane1.Control = Me.amcCellPhoneMain
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(96, 22, 214, 149)
        DockableControlPane1.Size = New System.Drawing.Size(72, 100)
        DockableControlPane1.Text = "Cell Phone Information"
        DockableControlPane2.Control = Me.NoteManagerControl1
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 523, 449)
        DockableControlPane2.Size = New System.Drawing.Size(100, 68)
        DockableControlPane2.Text = "Notes"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(356, 586)
        DockAreaPane2.DockedBefore = New System.Guid("093120dc-d475-4d7c-a068-0312e65d81f8")
        DockableGroupPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane3.Control = Me.cellPhoneAccountManagement
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(338, 320, 306, 91)
        DockableControlPane3.Size = New System.Drawing.Size(100, 59)
        DockableControlPane3.Text = "Account Management"
        DockableControlPane4.Control = Me.grpCustomerCode
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 471, 197)
        DockableControlPane4.Size = New System.Drawing.Size(100, 56)
        DockableControlPane4.Text = "Customer Accounting"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3, DockableControlPane4})
        DockableGroupPane1.Size = New System.Drawing.Size(100, 59)
        DockableControlPane5.Control = Me.cellPhoneEquipment
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(338, 154, 307, 137)
        DockableControlPane5.Size = New System.Drawing.Size(100, 54)
        DockableControlPane5.Text = "Equipment and Services"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableGroupPane1, DockableControlPane5})
        DockAreaPane2.Size = New System.Drawing.Size(728, 586)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(100, 100)
        DockAreaPane3.DockedBefore = New System.Guid("8a02f2f1-7cf2-4cc3-9b82-b55a46f51460")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(599, 482)
        DockAreaPane3.Size = New System.Drawing.Size(343, 163)
        DockAreaPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane4.DockedBefore = New System.Guid("d2c95fa3-19b2-4959-972a-9620db3ea1aa")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(-219, 447)
        DockAreaPane4.Size = New System.Drawing.Size(425, 607)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(100, 100)
        DockAreaPane5.DockedBefore = New System.Guid("e952eb2d-176c-4661-b793-c747964def61")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(2104, 307)
        DockAreaPane5.Size = New System.Drawing.Size(538, 189)
        DockAreaPane6.DockedBefore = New System.Guid("b975122e-dcf0-4672-aae8-c7f9b22531a3")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(2172, 204)
        DockAreaPane6.Size = New System.Drawing.Size(527, 100)
        DockAreaPane6.UnfilledSize = New System.Drawing.Size(100, 100)
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(107, 459)
        DockAreaPane7.Size = New System.Drawing.Size(316, 238)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredWindow
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio2005
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VisualStudio2005
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 586)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1089, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 586)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1089, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 586)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1089, 0)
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
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(361, 586)
        Me.WindowDockingArea1.TabIndex = 30
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.amcCellPhoneMain)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(356, 346)
        Me.DockableWindow4.TabIndex = 31
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.NoteManagerControl1)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 351)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(356, 235)
        Me.DockableWindow5.TabIndex = 32
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.cellPhoneAccountManagement)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(728, 281)
        Me.DockableWindow3.TabIndex = 33
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpCustomerCode)
        Me.DockableWindow1.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(728, 281)
        Me.DockableWindow1.TabIndex = 34
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(361, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(728, 586)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.cellPhoneEquipment)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 309)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(728, 277)
        Me.DockableWindow2.TabIndex = 35
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(343, 163)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(425, 607)
        Me.WindowDockingArea6.TabIndex = 31
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(538, 189)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(527, 100)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(316, 238)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'FrmCellPhoneDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1089, 609)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmCellPhoneDetail"
        Me.Text = "FrmCellPhoneDetail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpCustomerCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCustomerCode.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents cellPhoneAccountManagement As CAIRS.AccountManagementForCallNumberControl
    Friend WithEvents cellPhoneEquipment As CAIRS.EquipmentOrServicesControl
    Friend WithEvents amcCellPhoneMain As CAIRS.AddModifyDisplayControl
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpCustomerCode As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grdCustomerCode As BilledAssignmentCustomerCodeManagementControl
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents NoteManagerControl1 As Unique.CAIRS.UI.NoteManagerControl
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
