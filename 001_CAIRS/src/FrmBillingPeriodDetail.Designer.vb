<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillingPeriodDetail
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
        Me.components = New System.ComponentModel.Container
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("e7886ae2-6995-43a6-b567-5f2de0614b81"))
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("e4190f8c-7e83-4d71-9610-d63e9a4bfc0d"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("e7886ae2-6995-43a6-b567-5f2de0614b81"), -1)
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("978a1a3f-c1ee-4dfc-9229-b0671f2b2f34"), New System.Guid("782d3728-f44d-4cbd-9034-d6e98df98f22"), 0, New System.Guid("e4190f8c-7e83-4d71-9610-d63e9a4bfc0d"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("d9b1f5d9-04b2-4cbd-b26b-7d1e7d6ad345"), New System.Guid("11c34527-198a-49d1-8ee0-7723d8474541"), -1, New System.Guid("e4190f8c-7e83-4d71-9610-d63e9a4bfc0d"), -1)
        Dim DockableGroupPane2 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("8ddc72c5-62bb-45c5-b676-a1cf7453cc51"), New System.Guid("0680dfea-f707-4552-82b9-8bd9e7ad451f"), -1, New System.Guid("e7886ae2-6995-43a6-b567-5f2de0614b81"), -1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("e6b6b7e9-b44e-4dd1-8963-bb073eef6eed"), New System.Guid("0680dfea-f707-4552-82b9-8bd9e7ad451f"), -1, New System.Guid("8ddc72c5-62bb-45c5-b676-a1cf7453cc51"), -1)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("95f26554-d0b6-4b70-9da5-7390b9a9ca2d"), New System.Guid("2bc949c6-bf31-4ca4-bad3-0f0a1b2428a2"), -1, New System.Guid("8ddc72c5-62bb-45c5-b676-a1cf7453cc51"), 0)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("935bebba-8f4c-4610-a5d3-53e0b9c15578"), New System.Guid("2bc949c6-bf31-4ca4-bad3-0f0a1b2428a2"), -1, New System.Guid("8ddc72c5-62bb-45c5-b676-a1cf7453cc51"), 4)
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("03d8a2d9-a5c7-448e-9c7b-090bf6f0c6f9"), New System.Guid("2bc949c6-bf31-4ca4-bad3-0f0a1b2428a2"), 0, New System.Guid("8ddc72c5-62bb-45c5-b676-a1cf7453cc51"), 1)
        Dim DockableControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("6c747293-98df-4ced-9ef5-cb0a7f25daec"), New System.Guid("2bc949c6-bf31-4ca4-bad3-0f0a1b2428a2"), -1, New System.Guid("8ddc72c5-62bb-45c5-b676-a1cf7453cc51"), 3)
        Dim DockableControlPane8 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("0b31682a-8399-4c00-8747-b58a5fed5248"), New System.Guid("2bc949c6-bf31-4ca4-bad3-0f0a1b2428a2"), -1, New System.Guid("8ddc72c5-62bb-45c5-b676-a1cf7453cc51"), 2)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("782d3728-f44d-4cbd-9034-d6e98df98f22"))
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("2bc949c6-bf31-4ca4-bad3-0f0a1b2428a2"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("11c34527-198a-49d1-8ee0-7723d8474541"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("0680dfea-f707-4552-82b9-8bd9e7ad451f"))
        Me.grpBillingPeriod = New Infragistics.Win.Misc.UltraGroupBox
        Me.amcBillingPeriod = New CAIRS.AddModifyDisplayControl
        Me.NoteManagerControl1 = New Unique.CAIRS.UI.NoteManagerControl
        Me.grpCustomBillingReports = New Infragistics.Win.Misc.UltraGroupBox
        Me.cntCustomBillingReports = New CAIRS.GlobalReportControl
        Me.grpBillingSummary = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdBillingSummary = New CAIRS.GridControl
        Me.srchBillingSummary = New CAIRS.GridSearchControl
        Me.grpEmailStatus = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdEmailStatus = New CAIRS.GridControl
        Me.srchEmailStatus = New CAIRS.GridSearchControl
        Me.grpBillingRun = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdBillingRun = New CAIRS.GridControl
        Me.grpInsufficientFunds = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdInsufficientFunds = New CAIRS.GridControl
        Me.srchInsufficientFunds = New CAIRS.GridSearchControl
        Me.grpFundingSummary = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdFundingSummary = New CAIRS.GridControl
        Me.srchFundingSummary = New CAIRS.GridSearchControl
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow7 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow8 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        CType(Me.grpBillingPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBillingPeriod.SuspendLayout()
        CType(Me.grpCustomBillingReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCustomBillingReports.SuspendLayout()
        CType(Me.grpBillingSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBillingSummary.SuspendLayout()
        CType(Me.grpEmailStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEmailStatus.SuspendLayout()
        CType(Me.grpBillingRun, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBillingRun.SuspendLayout()
        CType(Me.grpInsufficientFunds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInsufficientFunds.SuspendLayout()
        CType(Me.grpFundingSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFundingSummary.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow7.SuspendLayout()
        Me.DockableWindow8.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpBillingPeriod
        '
        Me.grpBillingPeriod.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.None
        Me.grpBillingPeriod.Controls.Add(Me.amcBillingPeriod)
        Me.grpBillingPeriod.Location = New System.Drawing.Point(0, 19)
        Me.grpBillingPeriod.Name = "grpBillingPeriod"
        Me.grpBillingPeriod.Size = New System.Drawing.Size(212, 86)
        Me.grpBillingPeriod.TabIndex = 26
        Me.grpBillingPeriod.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'amcBillingPeriod
        '
        Me.amcBillingPeriod.BackColor = System.Drawing.Color.White
        Me.amcBillingPeriod.BannerImage = Nothing
        Me.amcBillingPeriod.BannerLabelText = Nothing
        Me.amcBillingPeriod.BannerVisible = False
        Me.amcBillingPeriod.Caption = Nothing
        Me.amcBillingPeriod.DefaultCustomDisplayDataset = Nothing
        Me.amcBillingPeriod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcBillingPeriod.DontRetrieveDropDown = Nothing
        Me.amcBillingPeriod.IsValidateParticularFields = False
        Me.amcBillingPeriod.Location = New System.Drawing.Point(2, 3)
        Me.amcBillingPeriod.LstLimitFieldVisibility = Nothing
        Me.amcBillingPeriod.MetaEditManager = Nothing
        Me.amcBillingPeriod.ModelState = Nothing
        Me.amcBillingPeriod.Name = "amcBillingPeriod"
        Me.amcBillingPeriod.ShowBannerCaption = False
        Me.amcBillingPeriod.ShowCaption = False
        Me.amcBillingPeriod.ShowCardView = True
        Me.amcBillingPeriod.ShowImageSelectorOnByteField = True
        Me.amcBillingPeriod.Size = New System.Drawing.Size(208, 81)
        Me.amcBillingPeriod.SkipLoadIndicator = False
        Me.amcBillingPeriod.SuspendDisplayCustomizationChangeSaving = False
        Me.amcBillingPeriod.TabIndex = 0
        '
        'NoteManagerControl1
        '
        Me.NoteManagerControl1.AllowCreateCategories = False
        Me.NoteManagerControl1.AllowManageCategories = False
        Me.NoteManagerControl1.AllowUpdateCategories = False
        Me.NoteManagerControl1.IsEnabled = False
        Me.NoteManagerControl1.Location = New System.Drawing.Point(0, 19)
        Me.NoteManagerControl1.Name = "NoteManagerControl1"
        Me.NoteManagerControl1.Size = New System.Drawing.Size(212, 508)
        Me.NoteManagerControl1.SubjectVisibility = System.Windows.Visibility.Visible
        Me.NoteManagerControl1.TabIndex = 26
        '
        'grpCustomBillingReports
        '
        Me.grpCustomBillingReports.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.None
        Me.grpCustomBillingReports.Controls.Add(Me.cntCustomBillingReports)
        Me.grpCustomBillingReports.Location = New System.Drawing.Point(0, 19)
        Me.grpCustomBillingReports.Name = "grpCustomBillingReports"
        Me.grpCustomBillingReports.Size = New System.Drawing.Size(869, 593)
        Me.grpCustomBillingReports.TabIndex = 31
        Me.grpCustomBillingReports.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'cntCustomBillingReports
        '
        Me.cntCustomBillingReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntCustomBillingReports.Location = New System.Drawing.Point(2, 3)
        Me.cntCustomBillingReports.Name = "cntCustomBillingReports"
        Me.cntCustomBillingReports.Size = New System.Drawing.Size(865, 588)
        Me.cntCustomBillingReports.TabIndex = 0
        '
        'grpBillingSummary
        '
        Me.grpBillingSummary.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.None
        Me.grpBillingSummary.Controls.Add(Me.grdBillingSummary)
        Me.grpBillingSummary.Controls.Add(Me.srchBillingSummary)
        Me.grpBillingSummary.Location = New System.Drawing.Point(0, 19)
        Me.grpBillingSummary.Name = "grpBillingSummary"
        Me.grpBillingSummary.Size = New System.Drawing.Size(817, 593)
        Me.grpBillingSummary.TabIndex = 31
        Me.grpBillingSummary.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdBillingSummary
        '
        Me.grdBillingSummary.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdBillingSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdBillingSummary.Location = New System.Drawing.Point(2, 38)
        Me.grdBillingSummary.Name = "grdBillingSummary"
        Me.grdBillingSummary.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdBillingSummary.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdBillingSummary.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdBillingSummary.Size = New System.Drawing.Size(813, 553)
        Me.grdBillingSummary.SkipLoadIndicator = False
        Me.grdBillingSummary.TabIndex = 2
        '
        'srchBillingSummary
        '
        Me.srchBillingSummary.BackColor = System.Drawing.SystemColors.Control
        Me.srchBillingSummary.BannerImage = Nothing
        Me.srchBillingSummary.BannerLabelText = "Billing Summary"
        Me.srchBillingSummary.CustomLinkText = "Next"
        Me.srchBillingSummary.CustomLinkVisible = False
        Me.srchBillingSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchBillingSummary.InitialSearchText = ""
        Me.srchBillingSummary.Location = New System.Drawing.Point(2, 3)
        Me.srchBillingSummary.Name = "srchBillingSummary"
        Me.srchBillingSummary.Size = New System.Drawing.Size(813, 35)
        Me.srchBillingSummary.TabIndex = 0
        '
        'grpEmailStatus
        '
        Me.grpEmailStatus.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.None
        Me.grpEmailStatus.Controls.Add(Me.grdEmailStatus)
        Me.grpEmailStatus.Controls.Add(Me.srchEmailStatus)
        Me.grpEmailStatus.Location = New System.Drawing.Point(0, 19)
        Me.grpEmailStatus.Name = "grpEmailStatus"
        Me.grpEmailStatus.Size = New System.Drawing.Size(817, 593)
        Me.grpEmailStatus.TabIndex = 35
        Me.grpEmailStatus.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdEmailStatus
        '
        Me.grdEmailStatus.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdEmailStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEmailStatus.Location = New System.Drawing.Point(2, 38)
        Me.grdEmailStatus.Name = "grdEmailStatus"
        Me.grdEmailStatus.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdEmailStatus.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdEmailStatus.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdEmailStatus.Size = New System.Drawing.Size(813, 553)
        Me.grdEmailStatus.SkipLoadIndicator = False
        Me.grdEmailStatus.TabIndex = 2
        '
        'srchEmailStatus
        '
        Me.srchEmailStatus.BackColor = System.Drawing.SystemColors.Control
        Me.srchEmailStatus.BannerImage = Nothing
        Me.srchEmailStatus.BannerLabelText = "Email Status"
        Me.srchEmailStatus.CustomLinkText = "Next"
        Me.srchEmailStatus.CustomLinkVisible = False
        Me.srchEmailStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchEmailStatus.InitialSearchText = ""
        Me.srchEmailStatus.Location = New System.Drawing.Point(2, 3)
        Me.srchEmailStatus.Name = "srchEmailStatus"
        Me.srchEmailStatus.Size = New System.Drawing.Size(813, 35)
        Me.srchEmailStatus.TabIndex = 0
        '
        'grpBillingRun
        '
        Me.grpBillingRun.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.None
        Me.grpBillingRun.Controls.Add(Me.grdBillingRun)
        Me.grpBillingRun.Location = New System.Drawing.Point(0, 19)
        Me.grpBillingRun.Name = "grpBillingRun"
        Me.grpBillingRun.Size = New System.Drawing.Size(869, 593)
        Me.grpBillingRun.TabIndex = 32
        Me.grpBillingRun.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdBillingRun
        '
        Me.grdBillingRun.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdBillingRun.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdBillingRun.Location = New System.Drawing.Point(2, 3)
        Me.grdBillingRun.Name = "grdBillingRun"
        Me.grdBillingRun.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdBillingRun.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdBillingRun.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdBillingRun.Size = New System.Drawing.Size(865, 588)
        Me.grdBillingRun.SkipLoadIndicator = False
        Me.grdBillingRun.TabIndex = 0
        '
        'grpInsufficientFunds
        '
        Me.grpInsufficientFunds.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.None
        Me.grpInsufficientFunds.Controls.Add(Me.grdInsufficientFunds)
        Me.grpInsufficientFunds.Controls.Add(Me.srchInsufficientFunds)
        Me.grpInsufficientFunds.Location = New System.Drawing.Point(0, 19)
        Me.grpInsufficientFunds.Name = "grpInsufficientFunds"
        Me.grpInsufficientFunds.Size = New System.Drawing.Size(212, 506)
        Me.grpInsufficientFunds.TabIndex = 34
        Me.grpInsufficientFunds.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdInsufficientFunds
        '
        Me.grdInsufficientFunds.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInsufficientFunds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdInsufficientFunds.Location = New System.Drawing.Point(2, 38)
        Me.grdInsufficientFunds.Name = "grdInsufficientFunds"
        Me.grdInsufficientFunds.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdInsufficientFunds.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdInsufficientFunds.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInsufficientFunds.Size = New System.Drawing.Size(208, 466)
        Me.grdInsufficientFunds.SkipLoadIndicator = False
        Me.grdInsufficientFunds.TabIndex = 2
        '
        'srchInsufficientFunds
        '
        Me.srchInsufficientFunds.BackColor = System.Drawing.SystemColors.Control
        Me.srchInsufficientFunds.BannerImage = Nothing
        Me.srchInsufficientFunds.BannerLabelText = "Insufficient Funds"
        Me.srchInsufficientFunds.CustomLinkText = "Next"
        Me.srchInsufficientFunds.CustomLinkVisible = False
        Me.srchInsufficientFunds.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchInsufficientFunds.InitialSearchText = ""
        Me.srchInsufficientFunds.Location = New System.Drawing.Point(2, 3)
        Me.srchInsufficientFunds.Name = "srchInsufficientFunds"
        Me.srchInsufficientFunds.Size = New System.Drawing.Size(208, 35)
        Me.srchInsufficientFunds.TabIndex = 0
        '
        'grpFundingSummary
        '
        Me.grpFundingSummary.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.None
        Me.grpFundingSummary.Controls.Add(Me.grdFundingSummary)
        Me.grpFundingSummary.Controls.Add(Me.srchFundingSummary)
        Me.grpFundingSummary.Location = New System.Drawing.Point(0, 19)
        Me.grpFundingSummary.Name = "grpFundingSummary"
        Me.grpFundingSummary.Size = New System.Drawing.Size(869, 593)
        Me.grpFundingSummary.TabIndex = 33
        Me.grpFundingSummary.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdFundingSummary
        '
        Me.grdFundingSummary.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFundingSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFundingSummary.Location = New System.Drawing.Point(2, 38)
        Me.grdFundingSummary.Name = "grdFundingSummary"
        Me.grdFundingSummary.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdFundingSummary.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdFundingSummary.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFundingSummary.Size = New System.Drawing.Size(865, 553)
        Me.grdFundingSummary.SkipLoadIndicator = False
        Me.grdFundingSummary.TabIndex = 2
        '
        'srchFundingSummary
        '
        Me.srchFundingSummary.BackColor = System.Drawing.SystemColors.Control
        Me.srchFundingSummary.BannerImage = Nothing
        Me.srchFundingSummary.BannerLabelText = "Funding Summary"
        Me.srchFundingSummary.CustomLinkText = "Next"
        Me.srchFundingSummary.CustomLinkVisible = False
        Me.srchFundingSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchFundingSummary.InitialSearchText = ""
        Me.srchFundingSummary.Location = New System.Drawing.Point(2, 3)
        Me.srchFundingSummary.Name = "srchFundingSummary"
        Me.srchFundingSummary.Size = New System.Drawing.Size(865, 35)
        Me.srchFundingSummary.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fastest
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Hidden
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane1.DockedBefore = New System.Guid("782d3728-f44d-4cbd-9034-d6e98df98f22")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1745, 341)
        DockableControlPane1.Control = Me.grpBillingPeriod
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(39, 34, 200, 110)
        DockableControlPane1.Size = New System.Drawing.Size(39, 100)
        DockableControlPane1.Text = "Billing Period"
        DockableControlPane2.Control = Me.NoteManagerControl1
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 523, 449)
        DockableControlPane2.Size = New System.Drawing.Size(100, 503)
        DockableControlPane2.Text = "Notes"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
        DockableGroupPane1.SelectedTabIndex = 1
        DockableGroupPane1.Size = New System.Drawing.Size(39, 100)
        DockableGroupPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane3.Control = Me.grpCustomBillingReports
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(115, 169, 857, 323)
        DockableControlPane3.Size = New System.Drawing.Size(100, 100)
        DockableControlPane3.Text = "Custom Billing Reports"
        DockableControlPane4.Control = Me.grpBillingSummary
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(5, 5, 903, 628)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "Billing Summary"
        DockableControlPane5.Control = Me.grpEmailStatus
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(8, 8, 817, 593)
        DockableControlPane5.Size = New System.Drawing.Size(100, 100)
        DockableControlPane5.Text = "Email Status"
        DockableControlPane6.Control = Me.grpBillingRun
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(244, 198, 200, 110)
        DockableControlPane6.Size = New System.Drawing.Size(100, 100)
        DockableControlPane6.Text = "Billing Run"
        DockableControlPane7.Control = Me.grpInsufficientFunds
        DockableControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(8, 8, 817, 593)
        DockableControlPane7.Size = New System.Drawing.Size(100, 100)
        DockableControlPane7.Text = "Insufficient Funds"
        DockableControlPane8.Control = Me.grpFundingSummary
        DockableControlPane8.OriginalControlBounds = New System.Drawing.Rectangle(308, 114, 817, 593)
        DockableControlPane8.Size = New System.Drawing.Size(100, 100)
        DockableControlPane8.Text = "Funding Summary"
        DockableGroupPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3, DockableControlPane4, DockableControlPane5, DockableControlPane6, DockableControlPane7, DockableControlPane8})
        DockableGroupPane2.Size = New System.Drawing.Size(160, 637)
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableGroupPane1, DockableGroupPane2})
        DockAreaPane1.Size = New System.Drawing.Size(1086, 637)
        DockAreaPane1.UnfilledSize = New System.Drawing.Size(269, 637)
        DockAreaPane2.DockedBefore = New System.Guid("2bc949c6-bf31-4ca4-bad3-0f0a1b2428a2")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1745, 341)
        DockAreaPane2.Size = New System.Drawing.Size(334, 339)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(332, 424)
        DockAreaPane3.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane3.DockedBefore = New System.Guid("11c34527-198a-49d1-8ee0-7723d8474541")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(3422, 287)
        DockAreaPane3.Size = New System.Drawing.Size(817, 614)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(337, 479)
        DockAreaPane4.DockedBefore = New System.Guid("0680dfea-f707-4552-82b9-8bd9e7ad451f")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(238, 483)
        DockAreaPane4.Size = New System.Drawing.Size(296, 279)
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(2179, 406)
        DockAreaPane5.Size = New System.Drawing.Size(757, 385)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.MinimumOpacity
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.UltraApplication
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 637)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1086, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 637)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1086, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 637)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1086, 0)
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
        Me.DockableWindow1.Controls.Add(Me.grpBillingPeriod)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(212, 105)
        Me.DockableWindow1.TabIndex = 26
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow7)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow8)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(1086, 637)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.NoteManagerControl1)
        Me.DockableWindow6.Location = New System.Drawing.Point(0, 110)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(212, 527)
        Me.DockableWindow6.TabIndex = 27
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpCustomBillingReports)
        Me.DockableWindow5.Location = New System.Drawing.Point(217, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(869, 614)
        Me.DockableWindow5.TabIndex = 28
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpBillingSummary)
        Me.DockableWindow4.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(817, 614)
        Me.DockableWindow4.TabIndex = 29
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpEmailStatus)
        Me.DockableWindow3.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(817, 614)
        Me.DockableWindow3.TabIndex = 30
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpBillingRun)
        Me.DockableWindow2.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(869, 614)
        Me.DockableWindow2.TabIndex = 31
        '
        'DockableWindow7
        '
        Me.DockableWindow7.Controls.Add(Me.grpInsufficientFunds)
        Me.DockableWindow7.Location = New System.Drawing.Point(-10000, 110)
        Me.DockableWindow7.Name = "DockableWindow7"
        Me.DockableWindow7.Owner = Me.UltraDockManager1
        Me.DockableWindow7.Size = New System.Drawing.Size(212, 527)
        Me.DockableWindow7.TabIndex = 32
        '
        'DockableWindow8
        '
        Me.DockableWindow8.Controls.Add(Me.grpFundingSummary)
        Me.DockableWindow8.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow8.Name = "DockableWindow8"
        Me.DockableWindow8.Owner = Me.UltraDockManager1
        Me.DockableWindow8.Size = New System.Drawing.Size(869, 614)
        Me.DockableWindow8.TabIndex = 33
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(334, 339)
        Me.WindowDockingArea1.TabIndex = 28
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(817, 614)
        Me.WindowDockingArea9.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(296, 279)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(757, 385)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'FrmBillingPeriodDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1086, 660)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmBillingPeriodDetail"
        Me.Text = "Detail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpBillingPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBillingPeriod.ResumeLayout(False)
        CType(Me.grpCustomBillingReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCustomBillingReports.ResumeLayout(False)
        CType(Me.grpBillingSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBillingSummary.ResumeLayout(False)
        CType(Me.grpEmailStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEmailStatus.ResumeLayout(False)
        CType(Me.grpBillingRun, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBillingRun.ResumeLayout(False)
        CType(Me.grpInsufficientFunds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInsufficientFunds.ResumeLayout(False)
        CType(Me.grpFundingSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFundingSummary.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow7.ResumeLayout(False)
        Me.DockableWindow8.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpBillingRun As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpBillingPeriod As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdBillingRun As CAIRS.GridControl
    Friend WithEvents amcBillingPeriod As CAIRS.AddModifyDisplayControl
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpBillingSummary As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdBillingSummary As CAIRS.GridControl
    Friend WithEvents srchBillingSummary As CAIRS.GridSearchControl
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents grpFundingSummary As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdFundingSummary As CAIRS.GridControl
    Friend WithEvents srchFundingSummary As CAIRS.GridSearchControl
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents grpEmailStatus As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdEmailStatus As CAIRS.GridControl
    Friend WithEvents srchEmailStatus As CAIRS.GridSearchControl
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents grpInsufficientFunds As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdInsufficientFunds As CAIRS.GridControl
    Friend WithEvents srchInsufficientFunds As CAIRS.GridSearchControl
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents NoteManagerControl1 As Unique.CAIRS.UI.NoteManagerControl
    Friend WithEvents DockableWindow7 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpCustomBillingReports As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cntCustomBillingReports As CAIRS.GlobalReportControl
    Friend WithEvents DockableWindow8 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea

End Class
