<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillingAccountDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("fd17a8bc-88fc-4ec2-ad1b-59ee2427f214"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f260548b-8e36-4c03-bcf7-88a5031d709c"), New System.Guid("6e032f0b-d2d3-46f9-b191-933e8cc86677"), 0, New System.Guid("fd17a8bc-88fc-4ec2-ad1b-59ee2427f214"), 0)
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("78cf9293-029f-4d7f-965e-d8b10989cd0d"), New System.Guid("1677ed30-4685-4785-8ed3-05ff78aa9835"), -1, New System.Guid("fd17a8bc-88fc-4ec2-ad1b-59ee2427f214"), -1)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("256c75ec-ccf7-4efc-b94f-2bc066bc6a48"), New System.Guid("1677ed30-4685-4785-8ed3-05ff78aa9835"), -1, New System.Guid("78cf9293-029f-4d7f-965e-d8b10989cd0d"), -1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("def1b5f3-4917-44de-a0fd-b08337860017"), New System.Guid("ba1a3194-9859-44d4-8db1-02e2c220e234"), 0, New System.Guid("78cf9293-029f-4d7f-965e-d8b10989cd0d"), 0)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("600a7636-be42-4a95-9647-08f0d3f219af"), New System.Guid("ba1a3194-9859-44d4-8db1-02e2c220e234"), 1, New System.Guid("78cf9293-029f-4d7f-965e-d8b10989cd0d"), 1)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("00230d02-2058-430f-b866-cd5ebf730894"), New System.Guid("d5bb1f63-5c4c-4f30-a100-1888be1af963"), -1, New System.Guid("78cf9293-029f-4d7f-965e-d8b10989cd0d"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("337d737b-73f5-4cd6-badb-9467bcb8c207"))
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f5214e61-f654-4bb0-a136-ccf7ecea59d4"), New System.Guid("55812a07-2b2f-4067-aa37-d100e8905918"), 0, New System.Guid("337d737b-73f5-4cd6-badb-9467bcb8c207"), 0)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("ba1a3194-9859-44d4-8db1-02e2c220e234"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("55812a07-2b2f-4067-aa37-d100e8905918"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("6e032f0b-d2d3-46f9-b191-933e8cc86677"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("d5bb1f63-5c4c-4f30-a100-1888be1af963"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("1677ed30-4685-4785-8ed3-05ff78aa9835"))
        Me.amcBillingAccount = New CAIRS.AddModifyDisplayControl()
        Me.cntEquipmentAndServices = New CAIRS.EquipmentOrServicesControl()
        Me.amcOtherData = New CAIRS.AddModifyDisplayControl()
        Me.NoteManagerControl1 = New Unique.CAIRS.UI.NoteManagerControl()
        Me.cntBillDetails = New CAIRS.AccountBillDetailControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.amcFundedProgram = New CAIRS.AddModifyDisplayControl()
        Me.grpFundedProgram = New Infragistics.Win.Misc.UltraGroupBox()
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.WindowDockingArea7.SuspendLayout()
        CType(Me.grpFundedProgram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFundedProgram.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.SuspendLayout()
        '
        'amcBillingAccount
        '
        Me.amcBillingAccount.BackColor = System.Drawing.Color.White
        Me.amcBillingAccount.BannerImage = My.Resources.Images.Accounts_16
        Me.amcBillingAccount.BannerLabelText = "Account"
        Me.amcBillingAccount.BannerVisible = False
        Me.amcBillingAccount.Caption = Nothing
        Me.amcBillingAccount.DefaultCustomDisplayDataset = Nothing
        Me.amcBillingAccount.DontRetrieveDropDown = Nothing
        Me.amcBillingAccount.IsValidateParticularFields = False
        Me.amcBillingAccount.Location = New System.Drawing.Point(0, 19)
        Me.amcBillingAccount.LstLimitFieldVisibility = Nothing
        Me.amcBillingAccount.ModelState = Nothing
        Me.amcBillingAccount.Name = "amcBillingAccount"
        Me.amcBillingAccount.ShowBannerCaption = False
        Me.amcBillingAccount.ShowCaption = False
        Me.amcBillingAccount.ShowCardView = True
        Me.amcBillingAccount.ShowImageSelectorOnByteField = True
        Me.amcBillingAccount.Size = New System.Drawing.Size(345, 256)
        Me.amcBillingAccount.SuspendDisplayCustomizationChangeSaving = False
        Me.amcBillingAccount.TabIndex = 0
        '
        'cntEquipmentAndServices
        '
        Me.cntEquipmentAndServices.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntEquipmentAndServices.Location = New System.Drawing.Point(0, 19)
        Me.cntEquipmentAndServices.Name = "cntEquipmentAndServices"
        Me.cntEquipmentAndServices.Size = New System.Drawing.Size(701, 231)
        Me.cntEquipmentAndServices.TabIndex = 27
        '
        'amcOtherData
        '
        Me.amcOtherData.BackColor = System.Drawing.Color.White
        Me.amcOtherData.BannerImage = Nothing
        Me.amcOtherData.BannerLabelText = Nothing
        Me.amcOtherData.BannerVisible = True
        Me.amcOtherData.Caption = Nothing
        Me.amcOtherData.DefaultCustomDisplayDataset = Nothing
        Me.amcOtherData.DontRetrieveDropDown = Nothing
        Me.amcOtherData.IsValidateParticularFields = False
        Me.amcOtherData.Location = New System.Drawing.Point(0, 19)
        Me.amcOtherData.LstLimitFieldVisibility = Nothing
        Me.amcOtherData.ModelState = Nothing
        Me.amcOtherData.Name = "amcOtherData"
        Me.amcOtherData.ShowBannerCaption = False
        Me.amcOtherData.ShowCaption = False
        Me.amcOtherData.ShowCardView = True
        Me.amcOtherData.ShowImageSelectorOnByteField = True
        Me.amcOtherData.Size = New System.Drawing.Size(701, 231)
        Me.amcOtherData.SuspendDisplayCustomizationChangeSaving = False
        Me.amcOtherData.TabIndex = 0
        '
        'NoteManagerControl1
        '
        Me.NoteManagerControl1.AllowCreateCategories = False
        Me.NoteManagerControl1.AllowManageCategories = False
        Me.NoteManagerControl1.AllowUpdateCategories = False
        Me.NoteManagerControl1.IsEnabled = False
        Me.NoteManagerControl1.ItemsSource = Nothing
        Me.NoteManagerControl1.LoadException = Nothing
        Me.NoteManagerControl1.Location = New System.Drawing.Point(0, 19)
        Me.NoteManagerControl1.Name = "NoteManagerControl1"
        Me.NoteManagerControl1.Size = New System.Drawing.Size(1051, 388)
        Me.NoteManagerControl1.SubjectVisibility = System.Windows.Visibility.Visible
        Me.NoteManagerControl1.TabIndex = 26
        '
        'cntBillDetails
        '
        Me.cntBillDetails.Location = New System.Drawing.Point(0, 19)
        Me.cntBillDetails.Name = "cntBillDetails"
        Me.cntBillDetails.Size = New System.Drawing.Size(1051, 390)
        Me.cntBillDetails.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fastest
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Hidden
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane1.DockedBefore = New System.Guid("337d737b-73f5-4cd6-badb-9467bcb8c207")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(2313, 229)
        DockableControlPane1.Control = Me.amcBillingAccount
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 479, 194)
        DockableControlPane1.Size = New System.Drawing.Size(389, 91)
        DockableControlPane1.Text = "Account Information"
        DockableGroupPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane2.Control = Me.grpFundedProgram
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 200, 110)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Funded Program Information"
        DockableControlPane3.Control = Me.cntEquipmentAndServices
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(127, 123, 800, 366)
        DockableControlPane3.Size = New System.Drawing.Size(100, 100)
        DockableControlPane3.Text = "Equipment and Services"
        DockableControlPane4.Control = Me.amcOtherData
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 539, 194)
        DockableControlPane4.Size = New System.Drawing.Size(110, 100)
        DockableControlPane4.Text = "Subscriber Information"
        DockableControlPane5.Control = Me.NoteManagerControl1
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 523, 449)
        DockableControlPane5.Size = New System.Drawing.Size(100, 100)
        DockableControlPane5.Text = "Notes"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableControlPane3, DockableControlPane4, DockableControlPane5})
        DockableGroupPane1.Size = New System.Drawing.Size(793, 275)
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableGroupPane1})
        DockAreaPane1.Size = New System.Drawing.Size(1051, 275)
        DockAreaPane2.DockedBefore = New System.Guid("ba1a3194-9859-44d4-8db1-02e2c220e234")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2036, 793)
        DockableControlPane6.Control = Me.cntBillDetails
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 1022, 452)
        DockableControlPane6.Size = New System.Drawing.Size(100, 100)
        DockableControlPane6.Text = "Billing Information"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane6})
        DockAreaPane2.Size = New System.Drawing.Size(1051, 409)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(1046, 329)
        DockAreaPane3.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane3.DockedBefore = New System.Guid("55812a07-2b2f-4067-aa37-d100e8905918")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(2313, 229)
        DockAreaPane3.Size = New System.Drawing.Size(933, 305)
        DockAreaPane4.DockedBefore = New System.Guid("6e032f0b-d2d3-46f9-b191-933e8cc86677")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(2036, 793)
        DockAreaPane4.Size = New System.Drawing.Size(959, 452)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(1027, 354)
        DockAreaPane5.DockedBefore = New System.Guid("d5bb1f63-5c4c-4f30-a100-1888be1af963")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(2333, 339)
        DockAreaPane5.Size = New System.Drawing.Size(471, 324)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(1027, 354)
        DockAreaPane6.DockedBefore = New System.Guid("1677ed30-4685-4785-8ed3-05ff78aa9835")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(599, 289)
        DockAreaPane6.Size = New System.Drawing.Size(446, 161)
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(427, 301)
        DockAreaPane7.Size = New System.Drawing.Size(426, 206)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.WindowRegion
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.ResizeAllAreas
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.MicrosoftOffice2003Publisher
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 689)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1051, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 689)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1051, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 689)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1051, 0)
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
        Me.DockableWindow1.Controls.Add(Me.amcBillingAccount)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(345, 275)
        Me.DockableWindow1.TabIndex = 26
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.cntEquipmentAndServices)
        Me.DockableWindow2.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(701, 252)
        Me.DockableWindow2.TabIndex = 28
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.amcOtherData)
        Me.DockableWindow3.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(701, 252)
        Me.DockableWindow3.TabIndex = 29
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.NoteManagerControl1)
        Me.DockableWindow4.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(1051, 409)
        Me.DockableWindow4.TabIndex = 30
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(1051, 280)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.cntBillDetails)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(1051, 409)
        Me.DockableWindow5.TabIndex = 31
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(0, 280)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(1051, 409)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(933, 305)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 280)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(959, 452)
        Me.WindowDockingArea3.TabIndex = 33
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(471, 324)
        Me.WindowDockingArea4.TabIndex = 35
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(446, 161)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'amcFundedProgram
        '
        Me.amcFundedProgram.BackColor = System.Drawing.Color.White
        Me.amcFundedProgram.BannerImage = My.Resources.Images.Accounts_16
        Me.amcFundedProgram.BannerLabelText = "Account"
        Me.amcFundedProgram.BannerVisible = False
        Me.amcFundedProgram.Caption = Nothing
        Me.amcFundedProgram.DefaultCustomDisplayDataset = Nothing
        Me.amcFundedProgram.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcFundedProgram.DontRetrieveDropDown = Nothing
        Me.amcFundedProgram.IsValidateParticularFields = False
        Me.amcFundedProgram.Location = New System.Drawing.Point(1, 0)
        Me.amcFundedProgram.LstLimitFieldVisibility = Nothing
        Me.amcFundedProgram.ModelState = Nothing
        Me.amcFundedProgram.Name = "amcFundedProgram"
        Me.amcFundedProgram.ShowBannerCaption = False
        Me.amcFundedProgram.ShowCaption = False
        Me.amcFundedProgram.ShowCardView = True
        Me.amcFundedProgram.ShowImageSelectorOnByteField = True
        Me.amcFundedProgram.Size = New System.Drawing.Size(699, 230)
        Me.amcFundedProgram.SuspendDisplayCustomizationChangeSaving = False
        Me.amcFundedProgram.TabIndex = 26
        '
        'grpFundedProgram
        '
        Me.grpFundedProgram.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangle
        Me.grpFundedProgram.Controls.Add(Me.amcFundedProgram)
        Me.grpFundedProgram.Location = New System.Drawing.Point(0, 19)
        Me.grpFundedProgram.Name = "grpFundedProgram"
        Me.grpFundedProgram.Size = New System.Drawing.Size(701, 231)
        Me.grpFundedProgram.TabIndex = 27
        Me.grpFundedProgram.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(426, 206)
        Me.WindowDockingArea8.TabIndex = 0
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.grpFundedProgram)
        Me.DockableWindow6.Location = New System.Drawing.Point(350, 0)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(701, 252)
        Me.DockableWindow6.TabIndex = 27
        '
        'FrmBillingAccountDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1051, 712)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea7)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmBillingAccountDetail"
        Me.Text = "FrmBillingAccountDetail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea7, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.WindowDockingArea7.ResumeLayout(False)
        CType(Me.grpFundedProgram, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFundedProgram.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents amcBillingAccount As CAIRS.AddModifyDisplayControl
    Friend WithEvents cntBillDetails As CAIRS.AccountBillDetailControl
    Friend WithEvents amcOtherData As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents cntEquipmentAndServices As CAIRS.EquipmentOrServicesControl
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents NoteManagerControl1 As Unique.CAIRS.UI.NoteManagerControl
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpFundedProgram As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents amcFundedProgram As CAIRS.AddModifyDisplayControl
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
