<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCircuitDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("d580fffc-3886-45a4-a878-f3eb2f4a2600"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("301bbe1b-afb6-4ed7-ae8e-ecf9c0883e70"), New System.Guid("367f5d0e-c59c-4b21-9c01-f5cb8505eded"), 0, New System.Guid("d580fffc-3886-45a4-a878-f3eb2f4a2600"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("359e94d7-c181-4705-bfd6-e9d7b848b6f7"), New System.Guid("81d707bd-5bd3-4487-ae4f-c4806c6834fa"), -1, New System.Guid("d580fffc-3886-45a4-a878-f3eb2f4a2600"), 1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("bda980ed-6d6e-4339-9022-728d0dc6264c"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("481d8707-00cb-4361-99b7-36d5f70d969d"), New System.Guid("5f9b6b1f-9b89-436d-8814-9ba805f124b4"), -1, New System.Guid("bda980ed-6d6e-4339-9022-728d0dc6264c"), -1)
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("376d3db0-019e-4d3b-94be-663f024f5c15"), New System.Guid("971c6fc6-6e07-4b29-b5bb-373a12875939"), -1, New System.Guid("bda980ed-6d6e-4339-9022-728d0dc6264c"), -1)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("04345634-1301-4fd5-bb64-8bc407748d6c"), New System.Guid("971c6fc6-6e07-4b29-b5bb-373a12875939"), -1, New System.Guid("376d3db0-019e-4d3b-94be-663f024f5c15"), -1)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f1790054-227f-4bda-ade2-a400e6b96dc2"), New System.Guid("b2412db5-9f42-4f7e-b665-5b7330ae9b36"), -1, New System.Guid("376d3db0-019e-4d3b-94be-663f024f5c15"), -1)
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("db10477b-de94-4b85-8bda-76f704547e20"), New System.Guid("2e197f1d-7555-4350-a93a-ee4e1d139e51"), -1, New System.Guid("bda980ed-6d6e-4339-9022-728d0dc6264c"), 2)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("5f9b6b1f-9b89-436d-8814-9ba805f124b4"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("b2412db5-9f42-4f7e-b665-5b7330ae9b36"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("367f5d0e-c59c-4b21-9c01-f5cb8505eded"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("2e197f1d-7555-4350-a93a-ee4e1d139e51"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("81d707bd-5bd3-4487-ae4f-c4806c6834fa"))
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("971c6fc6-6e07-4b29-b5bb-373a12875939"))
        Me.amcSubFormDerived = New AddModifyDisplayControl()
        Me.NoteManagerControl1 = New Unique.CAIRS.UI.NoteManagerControl()
        Me.grpSegments = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdSegments = New GridControl()
        Me.cntAccountManagement = New AccountManagementControl()
        Me.cntEquipmentAndServices = New EquipmentOrServicesControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.grpCustomerCode = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdCustomerCode = New BilledAssignmentCustomerCodeManagementControl()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow()
        CType(Me.grpSegments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSegments.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.WindowDockingArea4.SuspendLayout()
        CType(Me.grpCustomerCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCustomerCode.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.SuspendLayout()
        '
        'amcSubFormDerived
        '
        Me.amcSubFormDerived.BackColor = System.Drawing.Color.Silver
        Me.amcSubFormDerived.BannerImage = Nothing
        Me.amcSubFormDerived.BannerLabelText = Nothing
        Me.amcSubFormDerived.BannerVisible = False
        Me.amcSubFormDerived.Caption = Nothing
        Me.amcSubFormDerived.DefaultCustomDisplayDataset = Nothing
        Me.amcSubFormDerived.DontRetrieveDropDown = Nothing
        Me.amcSubFormDerived.IsValidateParticularFields = False
        Me.amcSubFormDerived.Location = New System.Drawing.Point(0, 19)
        Me.amcSubFormDerived.LstLimitFieldVisibility = Nothing
        Me.amcSubFormDerived.ModelState = Nothing
        Me.amcSubFormDerived.Name = "amcSubFormDerived"
        Me.amcSubFormDerived.ShowBannerCaption = False
        Me.amcSubFormDerived.ShowCaption = True
        Me.amcSubFormDerived.ShowCardView = True
        Me.amcSubFormDerived.ShowImageSelectorOnByteField = True
        Me.amcSubFormDerived.Size = New System.Drawing.Size(388, 299)
        Me.amcSubFormDerived.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSubFormDerived.TabIndex = 13
        '
        'NoteManagerControl1
        '
        Me.NoteManagerControl1.AllowCreateCategories = False
        Me.NoteManagerControl1.AllowManageCategories = False
        Me.NoteManagerControl1.AllowUpdateCategories = False
        Me.NoteManagerControl1.IsEnabled = False
        Me.NoteManagerControl1.Location = New System.Drawing.Point(0, 19)
        Me.NoteManagerControl1.Name = "NoteManagerControl1"
        Me.NoteManagerControl1.Size = New System.Drawing.Size(388, 294)
        Me.NoteManagerControl1.SubjectVisibility = System.Windows.Visibility.Visible
        Me.NoteManagerControl1.TabIndex = 27
        '
        'grpSegments
        '
        Me.grpSegments.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.HeaderLine
        Me.grpSegments.Controls.Add(Me.grdSegments)
        Me.grpSegments.Location = New System.Drawing.Point(0, 19)
        Me.grpSegments.Name = "grpSegments"
        Me.grpSegments.Size = New System.Drawing.Size(639, 204)
        Me.grpSegments.TabIndex = 26
        Me.grpSegments.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdSegments
        '
        Me.grdSegments.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSegments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSegments.Location = New System.Drawing.Point(1, 0)
        Me.grdSegments.Name = "grdSegments"
        Me.grdSegments.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdSegments.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdSegments.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSegments.Size = New System.Drawing.Size(637, 203)
        Me.grdSegments.TabIndex = 11
        '
        'cntAccountManagement
        '
        Me.cntAccountManagement.AllChargesCaption = Nothing
        Me.cntAccountManagement.DefaultChargeType = Nothing
        Me.cntAccountManagement.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntAccountManagement.IncludeAllChargeTypes = False
        Me.cntAccountManagement.Location = New System.Drawing.Point(0, 19)
        Me.cntAccountManagement.Name = "cntAccountManagement"
        Me.cntAccountManagement.Size = New System.Drawing.Size(639, 158)
        Me.cntAccountManagement.TabIndex = 28
        Me.cntAccountManagement.WorkOrderInfo = Nothing
        '
        'cntEquipmentAndServices
        '
        Me.cntEquipmentAndServices.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntEquipmentAndServices.Location = New System.Drawing.Point(0, 19)
        Me.cntEquipmentAndServices.Name = "cntEquipmentAndServices"
        Me.cntEquipmentAndServices.NumberSelectionVisible = False
        Me.cntEquipmentAndServices.Size = New System.Drawing.Size(639, 205)
        Me.cntEquipmentAndServices.TabIndex = 27
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Faster
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Small
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("bda980ed-6d6e-4339-9022-728d0dc6264c")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1774, 508)
        DockableControlPane1.Control = Me.amcSubFormDerived
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 909, 160)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "Circuit Details"
        DockableControlPane2.Control = Me.NoteManagerControl1
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(212, 219, 608, 220)
        DockableControlPane2.Size = New System.Drawing.Size(100, 99)
        DockableControlPane2.Text = "Notes"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(388, 636)
        DockAreaPane2.DockedBefore = New System.Guid("5f9b6b1f-9b89-436d-8814-9ba805f124b4")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1478, 164)
        DockableControlPane3.Control = Me.grpSegments
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 599, 355)
        DockableControlPane3.Size = New System.Drawing.Size(100, 122)
        DockableControlPane3.Text = "Segments"
        DockableGroupPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane4.Control = Me.grpCustomerCode
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(152, 199, 728, 260)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "Customer Accounting"
        DockableControlPane5.Control = Me.cntAccountManagement
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(8, 8, 550, 299)
        DockableControlPane5.Size = New System.Drawing.Size(100, 98)
        DockableControlPane5.Text = "Accounts for Equipment and Services"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4, DockableControlPane5})
        DockableGroupPane1.Size = New System.Drawing.Size(100, 98)
        DockableControlPane6.Control = Me.cntEquipmentAndServices
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 800, 366)
        DockableControlPane6.Size = New System.Drawing.Size(100, 123)
        DockableControlPane6.Text = "Equipment and Services"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3, DockableGroupPane1, DockableControlPane6})
        DockAreaPane2.SelectedTabIndex = 1
        DockAreaPane2.Size = New System.Drawing.Size(639, 636)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(909, 249)
        DockAreaPane3.DockedBefore = New System.Guid("b2412db5-9f42-4f7e-b665-5b7330ae9b36")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1503, 381)
        DockAreaPane3.Size = New System.Drawing.Size(629, 358)
        DockAreaPane4.DockedBefore = New System.Guid("367f5d0e-c59c-4b21-9c01-f5cb8505eded")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(2458, 705)
        DockAreaPane4.Size = New System.Drawing.Size(558, 260)
        DockAreaPane5.DockedBefore = New System.Guid("2e197f1d-7555-4350-a93a-ee4e1d139e51")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1774, 508)
        DockAreaPane5.Size = New System.Drawing.Size(517, 249)
        DockAreaPane6.DockedBefore = New System.Guid("81d707bd-5bd3-4487-ae4f-c4806c6834fa")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(2469, 565)
        DockAreaPane6.Size = New System.Drawing.Size(423, 272)
        DockAreaPane6.UnfilledSize = New System.Drawing.Size(909, 249)
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(1304, 446)
        DockAreaPane7.Size = New System.Drawing.Size(398, 333)
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(2268, 460)
        DockAreaPane8.Size = New System.Drawing.Size(486, 183)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.Outline
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.ShowCloseButton = False
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Button
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VS2005
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 636)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1032, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 636)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1032, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 636)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1032, 0)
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
        Me.DockableWindow1.Controls.Add(Me.amcSubFormDerived)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(388, 318)
        Me.DockableWindow1.TabIndex = 27
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.NoteManagerControl1)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 323)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(388, 313)
        Me.DockableWindow2.TabIndex = 28
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(393, 636)
        Me.WindowDockingArea3.TabIndex = 26
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpSegments)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(639, 223)
        Me.DockableWindow5.TabIndex = 29
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.cntAccountManagement)
        Me.DockableWindow3.Location = New System.Drawing.Point(-10000, 228)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(639, 179)
        Me.DockableWindow3.TabIndex = 31
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.cntEquipmentAndServices)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 412)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(639, 224)
        Me.DockableWindow4.TabIndex = 32
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(393, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(639, 636)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(629, 358)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(558, 260)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(517, 249)
        Me.WindowDockingArea1.TabIndex = 27
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(423, 272)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(398, 333)
        Me.WindowDockingArea8.TabIndex = 0
        '
        'grpCustomerCode
        '
        Me.grpCustomerCode.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.UltraSpecialRoundedTabInHeader
        Me.grpCustomerCode.Controls.Add(Me.grdCustomerCode)
        Me.grpCustomerCode.Location = New System.Drawing.Point(0, 19)
        Me.grpCustomerCode.Name = "grpCustomerCode"
        Me.grpCustomerCode.Size = New System.Drawing.Size(639, 135)
        Me.grpCustomerCode.TabIndex = 32
        Me.grpCustomerCode.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdCustomerCode
        '
        Me.grdCustomerCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCustomerCode.Location = New System.Drawing.Point(2, 3)
        Me.grdCustomerCode.Name = "grdCustomerCode"
        Me.grdCustomerCode.Size = New System.Drawing.Size(635, 130)
        Me.grdCustomerCode.TabIndex = 0
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(486, 183)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.grpCustomerCode)
        Me.DockableWindow6.Location = New System.Drawing.Point(0, 228)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(639, 156)
        Me.DockableWindow6.TabIndex = 30
        '
        'FrmCircuitDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1032, 659)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea4)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmCircuitDetail"
        Me.Text = "FrmCircuitDetail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea4, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpSegments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSegments.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.WindowDockingArea4.ResumeLayout(False)
        CType(Me.grpCustomerCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCustomerCode.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdSegments As GridControl
    Friend WithEvents amcSubFormDerived As AddModifyDisplayControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpSegments As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents cntAccountManagement As AccountManagementControl
    Friend WithEvents cntEquipmentAndServices As EquipmentOrServicesControl
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents NoteManagerControl1 As Unique.CAIRS.UI.NoteManagerControl
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpCustomerCode As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdCustomerCode As BilledAssignmentCustomerCodeManagementControl
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
