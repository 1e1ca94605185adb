<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCustomerCodeEnhancedDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("ed107e42-c956-44ed-9edd-7eab12a556f6"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("e9da7dc6-c064-4f94-a616-0ba90e4a5250"), New System.Guid("8d9e574a-815b-4f80-aff4-893c49417dd4"), 0, New System.Guid("ed107e42-c956-44ed-9edd-7eab12a556f6"), 1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("65ed463d-2a6e-4d45-8c60-b2bc07f6efa7"), New System.Guid("49ea8465-94d1-473d-b36c-648bc2092f98"), -1, New System.Guid("ed107e42-c956-44ed-9edd-7eab12a556f6"), 1)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("734431fd-b443-43f5-a247-32abe5084add"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("95a45539-1a8b-4c20-b9bc-01116afca5f4"), New System.Guid("ccfb403e-8ccb-4dc5-8f49-358c8f5c4ca7"), 0, New System.Guid("734431fd-b443-43f5-a247-32abe5084add"), 0)
        Dim DockableGroupPane2 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("809c4f34-45fa-495f-9104-99f423d4edc1"), New System.Guid("55d79566-0335-45e0-9a42-fa546061e51f"), -1, New System.Guid("734431fd-b443-43f5-a247-32abe5084add"), -1)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("e087f0b4-be61-4db0-a554-190fea25825c"), New System.Guid("55d79566-0335-45e0-9a42-fa546061e51f"), -1, New System.Guid("809c4f34-45fa-495f-9104-99f423d4edc1"), -1)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("fb4f9e6d-fb34-43d4-a660-9f0bf98feece"), New System.Guid("49119e64-c469-46d0-9c3f-9674605d18cc"), 0, New System.Guid("809c4f34-45fa-495f-9104-99f423d4edc1"), 0)
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("70be74e2-f954-40c8-b8f1-cc701a1f3e1d"), New System.Guid("49119e64-c469-46d0-9c3f-9674605d18cc"), -1, New System.Guid("809c4f34-45fa-495f-9104-99f423d4edc1"), 3)
        Dim DockableControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("ab00700e-333e-4b0b-879e-90a5c5d32bdf"), New System.Guid("49119e64-c469-46d0-9c3f-9674605d18cc"), -1, New System.Guid("809c4f34-45fa-495f-9104-99f423d4edc1"), 1)
        Dim DockableControlPane9 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f8d0c7bd-fc46-4b88-8318-4d93f830fe3e"), New System.Guid("49119e64-c469-46d0-9c3f-9674605d18cc"), -1, New System.Guid("809c4f34-45fa-495f-9104-99f423d4edc1"), 2)
        Dim DockAreaPane1x As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("ccfb403e-8ccb-4dc5-8f49-358c8f5c4ca7"))
        Dim DockAreaPane3x As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("8d9e574a-815b-4f80-aff4-893c49417dd4"))
        Dim DockAreaPane4x As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("49ea8465-94d1-473d-b36c-648bc2092f98"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("49119e64-c469-46d0-9c3f-9674605d18cc"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("55d79566-0335-45e0-9a42-fa546061e51f"))
        Me.grpTCORelationship = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdTCORelationship = New GridControl()
        Me.grpNotes = New Infragistics.Win.Misc.UltraGroupBox()
        Me.NoteManagerControl1 = New Unique.CAIRS.UI.NoteManagerControl()
        Me.grpCustomerCodeDetail = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcCustomerCodeDetail = New AddModifyDisplayControl()
        Me.grpCustomBillingReports = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grpBillingSummary = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdBillingSummary = New GridControl()
        Me.srchBillingSummary = New GridSearchControl()
        Me.grpInsufficientFunds = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdInsufficientFunds = New GridControl()
        Me.srchInsufficientFunds = New GridSearchControl()
        Me.grpFunding = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdFunding = New GridControl()
        Me.srchFunding = New GridSearchControl()
        Me.grpChargeSummary = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdChargeSummary = New GridControl()
        Me.srchChargeSummary = New GridSearchControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow7 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow8 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.cntCustomBillingReports = New GlobalReportControl()
        CType(Me.grpTCORelationship, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTCORelationship.SuspendLayout()
        CType(Me.grpNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNotes.SuspendLayout()
        CType(Me.grpCustomerCodeDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCustomerCodeDetail.SuspendLayout()
        CType(Me.grpCustomBillingReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCustomBillingReports.SuspendLayout()
        CType(Me.grpBillingSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBillingSummary.SuspendLayout()
        CType(Me.grpInsufficientFunds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInsufficientFunds.SuspendLayout()
        CType(Me.grpFunding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFunding.SuspendLayout()
        CType(Me.grpChargeSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpChargeSummary.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea3.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea4.SuspendLayout()
        Me.DockableWindow7.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow8.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpTCORelationship
        '
        Me.grpTCORelationship.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangle
        Me.grpTCORelationship.Controls.Add(Me.grdTCORelationship)
        Me.grpTCORelationship.Location = New System.Drawing.Point(0, 19)
        Me.grpTCORelationship.Name = "grpTCORelationship"
        Me.grpTCORelationship.Size = New System.Drawing.Size(500, 257)
        Me.grpTCORelationship.TabIndex = 30
        Me.grpTCORelationship.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdTCORelationship
        '
        Me.grdTCORelationship.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdTCORelationship.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTCORelationship.Location = New System.Drawing.Point(2, 3)
        Me.grdTCORelationship.Name = "grdTCORelationship"
        Me.grdTCORelationship.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdTCORelationship.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdTCORelationship.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdTCORelationship.Size = New System.Drawing.Size(496, 252)
        Me.grdTCORelationship.SkipLoadIndicator = False
        Me.grdTCORelationship.TabIndex = 3
        '
        'grpNotes
        '
        Me.grpNotes.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangle
        Me.grpNotes.Controls.Add(Me.NoteManagerControl1)
        Me.grpNotes.Location = New System.Drawing.Point(0, 19)
        Me.grpNotes.Name = "grpNotes"
        Me.grpNotes.Size = New System.Drawing.Size(630, 257)
        Me.grpNotes.TabIndex = 31
        Me.grpNotes.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'NoteManagerControl1
        '
        Me.NoteManagerControl1.AllowCreateCategories = False
        Me.NoteManagerControl1.AllowManageCategories = False
        Me.NoteManagerControl1.AllowUpdateCategories = False
        Me.NoteManagerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NoteManagerControl1.IsEnabled = False
        Me.NoteManagerControl1.Location = New System.Drawing.Point(2, 3)
        Me.NoteManagerControl1.Name = "NoteManagerControl1"
        Me.NoteManagerControl1.Size = New System.Drawing.Size(626, 252)
        Me.NoteManagerControl1.SubjectVisibility = System.Windows.Visibility.Visible
        Me.NoteManagerControl1.TabIndex = 27
        '
        'grpCustomerCodeDetail
        '
        Me.grpCustomerCodeDetail.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangle
        Me.grpCustomerCodeDetail.Controls.Add(Me.amcCustomerCodeDetail)
        Me.grpCustomerCodeDetail.Location = New System.Drawing.Point(0, 19)
        Me.grpCustomerCodeDetail.Name = "grpCustomerCodeDetail"
        Me.grpCustomerCodeDetail.Size = New System.Drawing.Size(273, 348)
        Me.grpCustomerCodeDetail.TabIndex = 21
        Me.grpCustomerCodeDetail.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'amcCustomerCodeDetail
        '
        Me.amcCustomerCodeDetail.BackColor = System.Drawing.Color.White
        Me.amcCustomerCodeDetail.BannerImage = Nothing
        Me.amcCustomerCodeDetail.BannerLabelText = Nothing
        Me.amcCustomerCodeDetail.BannerVisible = False
        Me.amcCustomerCodeDetail.Caption = Nothing
        Me.amcCustomerCodeDetail.DefaultCustomDisplayDataset = Nothing
        Me.amcCustomerCodeDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcCustomerCodeDetail.DontRetrieveDropDown = Nothing
        Me.amcCustomerCodeDetail.IsValidateParticularFields = False
        Me.amcCustomerCodeDetail.Location = New System.Drawing.Point(2, 3)
        Me.amcCustomerCodeDetail.LstLimitFieldVisibility = Nothing
        Me.amcCustomerCodeDetail.MetaEditManager = Nothing
        Me.amcCustomerCodeDetail.ModelState = Nothing
        Me.amcCustomerCodeDetail.Name = "amcCustomerCodeDetail"
        Me.amcCustomerCodeDetail.ShowBannerCaption = False
        Me.amcCustomerCodeDetail.ShowCaption = False
        Me.amcCustomerCodeDetail.ShowCardView = True
        Me.amcCustomerCodeDetail.ShowImageSelectorOnByteField = True
        Me.amcCustomerCodeDetail.Size = New System.Drawing.Size(269, 343)
        Me.amcCustomerCodeDetail.SkipLoadIndicator = False
        Me.amcCustomerCodeDetail.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCustomerCodeDetail.TabIndex = 0
        '
        'grpCustomBillingReports
        '
        Me.grpCustomBillingReports.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangle
        Me.grpCustomBillingReports.Controls.Add(Me.cntCustomBillingReports)
        Me.grpCustomBillingReports.Location = New System.Drawing.Point(0, 19)
        Me.grpCustomBillingReports.Name = "grpCustomBillingReports"
        Me.grpCustomBillingReports.Size = New System.Drawing.Size(857, 323)
        Me.grpCustomBillingReports.TabIndex = 30
        Me.grpCustomBillingReports.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grpBillingSummary
        '
        Me.grpBillingSummary.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangle
        Me.grpBillingSummary.Controls.Add(Me.grdBillingSummary)
        Me.grpBillingSummary.Controls.Add(Me.srchBillingSummary)
        Me.grpBillingSummary.Location = New System.Drawing.Point(0, 19)
        Me.grpBillingSummary.Name = "grpBillingSummary"
        Me.grpBillingSummary.Size = New System.Drawing.Size(857, 323)
        Me.grpBillingSummary.TabIndex = 30
        Me.grpBillingSummary.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdBillingSummary
        '
        Me.grdBillingSummary.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdBillingSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdBillingSummary.Location = New System.Drawing.Point(2, 38)
        Me.grdBillingSummary.Name = "grdBillingSummary"
        Me.grdBillingSummary.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdBillingSummary.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdBillingSummary.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdBillingSummary.Size = New System.Drawing.Size(853, 283)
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
        Me.srchBillingSummary.Size = New System.Drawing.Size(853, 35)
        Me.srchBillingSummary.TabIndex = 0
        '
        'grpInsufficientFunds
        '
        Me.grpInsufficientFunds.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangle
        Me.grpInsufficientFunds.Controls.Add(Me.grdInsufficientFunds)
        Me.grpInsufficientFunds.Controls.Add(Me.srchInsufficientFunds)
        Me.grpInsufficientFunds.Location = New System.Drawing.Point(0, 19)
        Me.grpInsufficientFunds.Name = "grpInsufficientFunds"
        Me.grpInsufficientFunds.Size = New System.Drawing.Size(857, 323)
        Me.grpInsufficientFunds.TabIndex = 33
        Me.grpInsufficientFunds.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdInsufficientFunds
        '
        Me.grdInsufficientFunds.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInsufficientFunds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdInsufficientFunds.Location = New System.Drawing.Point(2, 38)
        Me.grdInsufficientFunds.Name = "grdInsufficientFunds"
        Me.grdInsufficientFunds.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdInsufficientFunds.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdInsufficientFunds.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInsufficientFunds.Size = New System.Drawing.Size(853, 283)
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
        Me.srchInsufficientFunds.Size = New System.Drawing.Size(853, 35)
        Me.srchInsufficientFunds.TabIndex = 0
        '
        'grpFunding
        '
        Me.grpFunding.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangle
        Me.grpFunding.Controls.Add(Me.grdFunding)
        Me.grpFunding.Controls.Add(Me.srchFunding)
        Me.grpFunding.Location = New System.Drawing.Point(0, 19)
        Me.grpFunding.Name = "grpFunding"
        Me.grpFunding.Size = New System.Drawing.Size(857, 323)
        Me.grpFunding.TabIndex = 31
        Me.grpFunding.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdFunding
        '
        Me.grdFunding.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFunding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFunding.Location = New System.Drawing.Point(2, 38)
        Me.grdFunding.Name = "grdFunding"
        Me.grdFunding.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdFunding.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdFunding.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFunding.Size = New System.Drawing.Size(853, 283)
        Me.grdFunding.SkipLoadIndicator = False
        Me.grdFunding.TabIndex = 2
        '
        'srchFunding
        '
        Me.srchFunding.BackColor = System.Drawing.SystemColors.Control
        Me.srchFunding.BannerImage = Nothing
        Me.srchFunding.BannerLabelText = "Funding"
        Me.srchFunding.CustomLinkText = "Next"
        Me.srchFunding.CustomLinkVisible = False
        Me.srchFunding.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchFunding.InitialSearchText = ""
        Me.srchFunding.Location = New System.Drawing.Point(2, 3)
        Me.srchFunding.Name = "srchFunding"
        Me.srchFunding.Size = New System.Drawing.Size(853, 35)
        Me.srchFunding.TabIndex = 0
        '
        'grpChargeSummary
        '
        Me.grpChargeSummary.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangle
        Me.grpChargeSummary.Controls.Add(Me.grdChargeSummary)
        Me.grpChargeSummary.Controls.Add(Me.srchChargeSummary)
        Me.grpChargeSummary.Location = New System.Drawing.Point(0, 19)
        Me.grpChargeSummary.Name = "grpChargeSummary"
        Me.grpChargeSummary.Size = New System.Drawing.Size(857, 323)
        Me.grpChargeSummary.TabIndex = 32
        Me.grpChargeSummary.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdChargeSummary
        '
        Me.grdChargeSummary.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdChargeSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdChargeSummary.Location = New System.Drawing.Point(2, 38)
        Me.grdChargeSummary.Name = "grdChargeSummary"
        Me.grdChargeSummary.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdChargeSummary.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdChargeSummary.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdChargeSummary.Size = New System.Drawing.Size(853, 283)
        Me.grdChargeSummary.SkipLoadIndicator = False
        Me.grdChargeSummary.TabIndex = 2
        '
        'srchChargeSummary
        '
        Me.srchChargeSummary.BackColor = System.Drawing.SystemColors.Control
        Me.srchChargeSummary.BannerImage = Nothing
        Me.srchChargeSummary.BannerLabelText = "Charge Summary"
        Me.srchChargeSummary.CustomLinkText = "Next"
        Me.srchChargeSummary.CustomLinkVisible = False
        Me.srchChargeSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchChargeSummary.InitialSearchText = ""
        Me.srchChargeSummary.Location = New System.Drawing.Point(2, 3)
        Me.srchChargeSummary.Name = "srchChargeSummary"
        Me.srchChargeSummary.Size = New System.Drawing.Size(853, 35)
        Me.srchChargeSummary.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Small
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane1.DockedBefore = New System.Guid("734431fd-b443-43f5-a247-32abe5084add")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(2176, 654)
        DockableControlPane1.Control = Me.grpTCORelationship
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 460, 269)
        DockableControlPane1.Size = New System.Drawing.Size(76, 56)
        DockableControlPane1.Text = "Related TCO Information"
        DockableControlPane3.Control = Me.grpNotes
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 537, 264)
        DockableControlPane3.Size = New System.Drawing.Size(96, 85)
        DockableControlPane3.Text = "Notes"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane3})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(1135, 276)
        DockAreaPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane4.DockedBefore = New System.Guid("ccfb403e-8ccb-4dc5-8f49-358c8f5c4ca7")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1566, 414)
        DockableControlPane2.Control = Me.grpCustomerCodeDetail
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(42, 80, 342, 266)
        DockableControlPane2.Size = New System.Drawing.Size(14, 131)
        DockableControlPane2.Text = "Customer Code Detail"
        DockableGroupPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane4.Control = Me.grpCustomBillingReports
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 540, 265)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "Custom Billing Reports"
        DockableControlPane5.Control = Me.grpBillingSummary
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 200, 110)
        DockableControlPane5.Size = New System.Drawing.Size(39, 115)
        DockableControlPane5.Text = "Billing Summary"
        DockableControlPane6.Control = Me.grpInsufficientFunds
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(241, 174, 652, 323)
        DockableControlPane6.Size = New System.Drawing.Size(100, 100)
        DockableControlPane6.Text = "Insufficient Funds"
        DockableControlPane7.Control = Me.grpFunding
        DockableControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 578, 434)
        DockableControlPane7.Size = New System.Drawing.Size(100, 113)
        DockableControlPane7.Text = "Funding"
        DockableControlPane9.Control = Me.grpChargeSummary
        DockableControlPane9.OriginalControlBounds = New System.Drawing.Rectangle(221, 49, 595, 293)
        DockableControlPane9.Size = New System.Drawing.Size(100, 100)
        DockableControlPane9.Text = "Charge Summary"
        DockableGroupPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4, DockableControlPane5, DockableControlPane6, DockableControlPane7, DockableControlPane9})
        DockableGroupPane2.Size = New System.Drawing.Size(44, 100)
        DockAreaPane4.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableGroupPane2})
        DockAreaPane4.SelectedTabIndex = 1
        DockAreaPane4.Size = New System.Drawing.Size(1135, 367)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(348, 367)
        DockAreaPane1x.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane1x.DockedBefore = New System.Guid("8d9e574a-815b-4f80-aff4-893c49417dd4")
        DockAreaPane1x.FloatingLocation = New System.Drawing.Point(1566, 414)
        DockAreaPane1x.Size = New System.Drawing.Size(446, 266)
        DockAreaPane1x.UnfilledSize = New System.Drawing.Size(439, 628)
        DockAreaPane3x.DockedBefore = New System.Guid("49ea8465-94d1-473d-b36c-648bc2092f98")
        DockAreaPane3x.FloatingLocation = New System.Drawing.Point(2176, 654)
        DockAreaPane3x.Size = New System.Drawing.Size(355, 276)
        DockAreaPane4x.DockedBefore = New System.Guid("49119e64-c469-46d0-9c3f-9674605d18cc")
        DockAreaPane4x.FloatingLocation = New System.Drawing.Point(2219, 571)
        DockAreaPane4x.Size = New System.Drawing.Size(506, 198)
        DockAreaPane4x.UnfilledSize = New System.Drawing.Size(832, 631)
        DockAreaPane6.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane6.DockedBefore = New System.Guid("55d79566-0335-45e0-9a42-fa546061e51f")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(3552, 128)
        DockAreaPane6.Size = New System.Drawing.Size(100, 77)
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(2258, 277)
        DockAreaPane7.Size = New System.Drawing.Size(640, 261)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane4, DockAreaPane1x, DockAreaPane3x, DockAreaPane4x, DockAreaPane6, DockAreaPane7})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.ImmediateDockIndicators
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.TiledWindows
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio2005
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 628)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 25
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1102, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 628)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 26
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1102, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 27
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 628)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1102, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 28
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 29
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 367)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(1135, 281)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpTCORelationship)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(500, 276)
        Me.DockableWindow3.TabIndex = 30
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpNotes)
        Me.DockableWindow4.Location = New System.Drawing.Point(505, 5)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(630, 276)
        Me.DockableWindow4.TabIndex = 31
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpCustomerCodeDetail)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(273, 367)
        Me.DockableWindow1.TabIndex = 32
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow7)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow8)
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(1135, 367)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'DockableWindow7
        '
        Me.DockableWindow7.Controls.Add(Me.grpCustomBillingReports)
        Me.DockableWindow7.Location = New System.Drawing.Point(278, 0)
        Me.DockableWindow7.Name = "DockableWindow7"
        Me.DockableWindow7.Owner = Me.UltraDockManager1
        Me.DockableWindow7.Size = New System.Drawing.Size(857, 344)
        Me.DockableWindow7.TabIndex = 33
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.grpBillingSummary)
        Me.DockableWindow6.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(857, 344)
        Me.DockableWindow6.TabIndex = 34
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpInsufficientFunds)
        Me.DockableWindow5.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(857, 344)
        Me.DockableWindow5.TabIndex = 35
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpFunding)
        Me.DockableWindow2.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(857, 344)
        Me.DockableWindow2.TabIndex = 36
        '
        'DockableWindow8
        '
        Me.DockableWindow8.Controls.Add(Me.grpChargeSummary)
        Me.DockableWindow8.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow8.Name = "DockableWindow8"
        Me.DockableWindow8.Owner = Me.UltraDockManager1
        Me.DockableWindow8.Size = New System.Drawing.Size(857, 344)
        Me.DockableWindow8.TabIndex = 37
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(446, 266)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(355, 276)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 367)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(506, 198)
        Me.WindowDockingArea5.TabIndex = 30
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(100, 77)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(640, 261)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'cntCustomBillingReports
        '
        Me.cntCustomBillingReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntCustomBillingReports.Location = New System.Drawing.Point(2, 3)
        Me.cntCustomBillingReports.Name = "cntCustomBillingReports"
        Me.cntCustomBillingReports.PrimaryActionKey = Nothing
        Me.cntCustomBillingReports.ReportParentCategory = Unique.Meta.Def.SystemMetadataCategory.WebReport
        Me.cntCustomBillingReports.ReportParentKey = Nothing
        Me.cntCustomBillingReports.RequireGuidField = False
        Me.cntCustomBillingReports.Size = New System.Drawing.Size(853, 318)
        Me.cntCustomBillingReports.TabIndex = 0
        '
        'FrmCustomerCodeEnhancedDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1135, 671)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea4)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmCustomerCodeEnhancedDetail"
        Me.Text = "Customer Code Detail"
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea4, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpTCORelationship, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTCORelationship.ResumeLayout(False)
        CType(Me.grpNotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNotes.ResumeLayout(False)
        CType(Me.grpCustomerCodeDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCustomerCodeDetail.ResumeLayout(False)
        CType(Me.grpCustomBillingReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCustomBillingReports.ResumeLayout(False)
        CType(Me.grpBillingSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBillingSummary.ResumeLayout(False)
        CType(Me.grpInsufficientFunds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInsufficientFunds.ResumeLayout(False)
        CType(Me.grpFunding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFunding.ResumeLayout(False)
        CType(Me.grpChargeSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpChargeSummary.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea4.ResumeLayout(False)
        Me.DockableWindow7.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow8.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpCustomerCodeDetail As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents amcCustomerCodeDetail As AddModifyDisplayControl
	Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpBillingSummary As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents grdBillingSummary As GridControl
    Friend WithEvents srchBillingSummary As GridSearchControl
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpNotes As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents NoteManagerControl1 As Unique.CAIRS.UI.NoteManagerControl
    Friend WithEvents grpTCORelationship As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdTCORelationship As GridControl
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpFunding As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents srchFunding As GridSearchControl
    Friend WithEvents grdFunding As GridControl
    Friend WithEvents grpChargeSummary As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdChargeSummary As GridControl
    Friend WithEvents srchChargeSummary As GridSearchControl
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents grpInsufficientFunds As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdInsufficientFunds As GridControl
    Friend WithEvents srchInsufficientFunds As GridSearchControl
    Friend WithEvents DockableWindow7 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpCustomBillingReports As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow8 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents cntCustomBillingReports As GlobalReportControl
End Class
