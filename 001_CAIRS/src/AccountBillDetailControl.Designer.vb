<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountBillDetailControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.pageSummary = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdSummary = New CAIRS.GridControl()
        Me.srchSummary = New CAIRS.GridSearchControl()
        Me.pageNumberCircuitSummary = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdNumberCircuitSummary = New CAIRS.GridControl()
        Me.srchNumberCircuitSummary = New CAIRS.GridSearchControl()
        Me.pageOneTime = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdOneTime = New CAIRS.GridControl()
        Me.viewOneTime = New CAIRS.ViewManagerControl()
        Me.srchOneTime = New CAIRS.GridSearchControl()
        Me.pageRecurring = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdRecurring = New CAIRS.GridControl()
        Me.viewRecurring = New CAIRS.ViewManagerControl()
        Me.srchRecurring = New CAIRS.GridSearchControl()
        Me.pageCallSummary = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdCallSummary = New CAIRS.GridControl()
        Me.viewCalls = New CAIRS.ViewManagerControl()
        Me.srchCallSummary = New CAIRS.GridSearchControl()
        Me.pagePaymentsApplied = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdPayments = New CAIRS.GridControl()
        Me.srchPayments = New CAIRS.GridSearchControl()
        Me.pageAdjustments = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdAdjustments = New CAIRS.GridControl()
        Me.srchAdjustments = New CAIRS.GridSearchControl()
        Me.tabCtrlBillingInfo = New System.Windows.Forms.TabControl()
        Me.tabBilling = New System.Windows.Forms.TabPage()
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.UltraGroupBox5 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.UltraGroupBox3 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdCurrentBillTotals = New CAIRS.GridControl()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cboBillingPeriod = New System.Windows.Forms.ComboBox()
        Me.lblBillSummaryCaption = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraGroupBox6 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lblShowBilledDate = New Infragistics.Win.Misc.UltraLabel()
        Me.lblCaptionBilledDate = New Infragistics.Win.Misc.UltraLabel()
        Me.tabPayment = New System.Windows.Forms.TabPage()
        Me.grdFunding = New CAIRS.GridControl()
        Me.UltraGroupBox4 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cboFunding = New System.Windows.Forms.ComboBox()
        Me.lblPaymentCaption = New Infragistics.Win.Misc.UltraLabel()
        Me.pageSummary.SuspendLayout()
        Me.pageNumberCircuitSummary.SuspendLayout()
        Me.pageOneTime.SuspendLayout()
        Me.pageRecurring.SuspendLayout()
        Me.pageCallSummary.SuspendLayout()
        Me.pagePaymentsApplied.SuspendLayout()
        Me.pageAdjustments.SuspendLayout()
        Me.tabCtrlBillingInfo.SuspendLayout()
        Me.tabBilling.SuspendLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.UltraGroupBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox5.SuspendLayout()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox3.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.UltraGroupBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox6.SuspendLayout()
        Me.tabPayment.SuspendLayout()
        CType(Me.UltraGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'pageSummary
        '
        Me.pageSummary.Controls.Add(Me.grdSummary)
        Me.pageSummary.Controls.Add(Me.srchSummary)
        Me.pageSummary.Location = New System.Drawing.Point(-10000, -10000)
        Me.pageSummary.Name = "pageSummary"
        Me.pageSummary.Size = New System.Drawing.Size(858, 231)
        '
        'grdSummary
        '
        Me.grdSummary.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSummary.Location = New System.Drawing.Point(0, 35)
        Me.grdSummary.Name = "grdSummary"
        Me.grdSummary.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdSummary.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdSummary.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSummary.Size = New System.Drawing.Size(858, 196)
        Me.grdSummary.TabIndex = 18
        '
        'srchSummary
        '
        Me.srchSummary.BackColor = System.Drawing.SystemColors.Control
        Me.srchSummary.BannerImage = My.Resources.Images.Accounts_24
        Me.srchSummary.BannerLabelText = "Account Balance Summary"
        Me.srchSummary.CustomLinkText = "Next"
        Me.srchSummary.CustomLinkVisible = False
        Me.srchSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchSummary.InitialSearchText = "Search"
        Me.srchSummary.Location = New System.Drawing.Point(0, 0)
        Me.srchSummary.Name = "srchSummary"
        Me.srchSummary.Size = New System.Drawing.Size(858, 35)
        Me.srchSummary.TabIndex = 19
        '
        'pageNumberCircuitSummary
        '
        Me.pageNumberCircuitSummary.Controls.Add(Me.grdNumberCircuitSummary)
        Me.pageNumberCircuitSummary.Controls.Add(Me.srchNumberCircuitSummary)
        Me.pageNumberCircuitSummary.Location = New System.Drawing.Point(-10000, -10000)
        Me.pageNumberCircuitSummary.Name = "pageNumberCircuitSummary"
        Me.pageNumberCircuitSummary.Size = New System.Drawing.Size(858, 231)
        '
        'grdNumberCircuitSummary
        '
        Me.grdNumberCircuitSummary.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdNumberCircuitSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdNumberCircuitSummary.Location = New System.Drawing.Point(0, 35)
        Me.grdNumberCircuitSummary.Name = "grdNumberCircuitSummary"
        Me.grdNumberCircuitSummary.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdNumberCircuitSummary.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdNumberCircuitSummary.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdNumberCircuitSummary.Size = New System.Drawing.Size(858, 196)
        Me.grdNumberCircuitSummary.TabIndex = 24
        '
        'srchNumberCircuitSummary
        '
        Me.srchNumberCircuitSummary.BackColor = System.Drawing.SystemColors.Control
        Me.srchNumberCircuitSummary.BannerImage = My.Resources.Images.Accounts_24
        Me.srchNumberCircuitSummary.BannerLabelText = "Number / Circuit Summary"
        Me.srchNumberCircuitSummary.CustomLinkText = "Next"
        Me.srchNumberCircuitSummary.CustomLinkVisible = False
        Me.srchNumberCircuitSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchNumberCircuitSummary.InitialSearchText = "Search"
        Me.srchNumberCircuitSummary.Location = New System.Drawing.Point(0, 0)
        Me.srchNumberCircuitSummary.Name = "srchNumberCircuitSummary"
        Me.srchNumberCircuitSummary.Size = New System.Drawing.Size(858, 35)
        Me.srchNumberCircuitSummary.TabIndex = 25
        '
        'pageOneTime
        '
        Me.pageOneTime.Controls.Add(Me.grdOneTime)
        Me.pageOneTime.Controls.Add(Me.viewOneTime)
        Me.pageOneTime.Controls.Add(Me.srchOneTime)
        Me.pageOneTime.Location = New System.Drawing.Point(-10000, -10000)
        Me.pageOneTime.Name = "pageOneTime"
        Me.pageOneTime.Size = New System.Drawing.Size(858, 231)
        '
        'grdOneTime
        '
        Me.grdOneTime.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdOneTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdOneTime.Location = New System.Drawing.Point(195, 35)
        Me.grdOneTime.Name = "grdOneTime"
        Me.grdOneTime.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdOneTime.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdOneTime.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdOneTime.Size = New System.Drawing.Size(663, 196)
        Me.grdOneTime.TabIndex = 18
        '
        'viewOneTime
        '
        Me.viewOneTime.Dock = System.Windows.Forms.DockStyle.Left
        Me.viewOneTime.Location = New System.Drawing.Point(0, 35)
        Me.viewOneTime.Name = "viewOneTime"
        Me.viewOneTime.Size = New System.Drawing.Size(195, 196)
        Me.viewOneTime.TabIndex = 20
        '
        'srchOneTime
        '
        Me.srchOneTime.BackColor = System.Drawing.SystemColors.Control
        Me.srchOneTime.BannerImage = My.Resources.Images.Accounts_24
        Me.srchOneTime.BannerLabelText = "One-Time Charges"
        Me.srchOneTime.CustomLinkText = "Next"
        Me.srchOneTime.CustomLinkVisible = False
        Me.srchOneTime.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchOneTime.InitialSearchText = "Search"
        Me.srchOneTime.Location = New System.Drawing.Point(0, 0)
        Me.srchOneTime.Name = "srchOneTime"
        Me.srchOneTime.Size = New System.Drawing.Size(858, 35)
        Me.srchOneTime.TabIndex = 19
        '
        'pageRecurring
        '
        Me.pageRecurring.Controls.Add(Me.grdRecurring)
        Me.pageRecurring.Controls.Add(Me.viewRecurring)
        Me.pageRecurring.Controls.Add(Me.srchRecurring)
        Me.pageRecurring.Location = New System.Drawing.Point(-10000, -10000)
        Me.pageRecurring.Name = "pageRecurring"
        Me.pageRecurring.Size = New System.Drawing.Size(858, 231)
        '
        'grdRecurring
        '
        Me.grdRecurring.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRecurring.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRecurring.Location = New System.Drawing.Point(195, 35)
        Me.grdRecurring.Name = "grdRecurring"
        Me.grdRecurring.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdRecurring.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdRecurring.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRecurring.Size = New System.Drawing.Size(663, 196)
        Me.grdRecurring.TabIndex = 18
        '
        'viewRecurring
        '
        Me.viewRecurring.Dock = System.Windows.Forms.DockStyle.Left
        Me.viewRecurring.Location = New System.Drawing.Point(0, 35)
        Me.viewRecurring.Name = "viewRecurring"
        Me.viewRecurring.Size = New System.Drawing.Size(195, 196)
        Me.viewRecurring.TabIndex = 21
        '
        'srchRecurring
        '
        Me.srchRecurring.BackColor = System.Drawing.SystemColors.Control
        Me.srchRecurring.BannerImage = My.Resources.Images.Accounts_24
        Me.srchRecurring.BannerLabelText = "Recurring Charges"
        Me.srchRecurring.CustomLinkText = "Next"
        Me.srchRecurring.CustomLinkVisible = False
        Me.srchRecurring.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchRecurring.InitialSearchText = "Search"
        Me.srchRecurring.Location = New System.Drawing.Point(0, 0)
        Me.srchRecurring.Name = "srchRecurring"
        Me.srchRecurring.Size = New System.Drawing.Size(858, 35)
        Me.srchRecurring.TabIndex = 19
        '
        'pageCallSummary
        '
        Me.pageCallSummary.Controls.Add(Me.grdCallSummary)
        Me.pageCallSummary.Controls.Add(Me.viewCalls)
        Me.pageCallSummary.Controls.Add(Me.srchCallSummary)
        Me.pageCallSummary.Location = New System.Drawing.Point(-10000, -10000)
        Me.pageCallSummary.Name = "pageCallSummary"
        Me.pageCallSummary.Size = New System.Drawing.Size(858, 231)
        '
        'grdCallSummary
        '
        Me.grdCallSummary.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCallSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCallSummary.Location = New System.Drawing.Point(195, 35)
        Me.grdCallSummary.Name = "grdCallSummary"
        Me.grdCallSummary.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdCallSummary.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdCallSummary.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCallSummary.Size = New System.Drawing.Size(663, 196)
        Me.grdCallSummary.TabIndex = 18
        '
        'viewCalls
        '
        Me.viewCalls.Dock = System.Windows.Forms.DockStyle.Left
        Me.viewCalls.Location = New System.Drawing.Point(0, 35)
        Me.viewCalls.Name = "viewCalls"
        Me.viewCalls.Size = New System.Drawing.Size(195, 196)
        Me.viewCalls.TabIndex = 21
        '
        'srchCallSummary
        '
        Me.srchCallSummary.BackColor = System.Drawing.SystemColors.Control
        Me.srchCallSummary.BannerImage = My.Resources.Images.Active_Call_24
        Me.srchCallSummary.BannerLabelText = "Calls"
        Me.srchCallSummary.CustomLinkText = "Next"
        Me.srchCallSummary.CustomLinkVisible = False
        Me.srchCallSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchCallSummary.InitialSearchText = "Search"
        Me.srchCallSummary.Location = New System.Drawing.Point(0, 0)
        Me.srchCallSummary.Name = "srchCallSummary"
        Me.srchCallSummary.Size = New System.Drawing.Size(858, 35)
        Me.srchCallSummary.TabIndex = 19
        '
        'pagePaymentsApplied
        '
        Me.pagePaymentsApplied.Controls.Add(Me.grdPayments)
        Me.pagePaymentsApplied.Controls.Add(Me.srchPayments)
        Me.pagePaymentsApplied.Location = New System.Drawing.Point(1, 23)
        Me.pagePaymentsApplied.Name = "pagePaymentsApplied"
        Me.pagePaymentsApplied.Size = New System.Drawing.Size(858, 231)
        '
        'grdPayments
        '
        Me.grdPayments.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPayments.Location = New System.Drawing.Point(0, 35)
        Me.grdPayments.Name = "grdPayments"
        Me.grdPayments.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdPayments.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdPayments.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPayments.Size = New System.Drawing.Size(858, 196)
        Me.grdPayments.TabIndex = 20
        '
        'srchPayments
        '
        Me.srchPayments.BackColor = System.Drawing.SystemColors.Control
        Me.srchPayments.BannerImage = My.Resources.Images.Accounts_24
        Me.srchPayments.BannerLabelText = "Payments"
        Me.srchPayments.CustomLinkText = "Next"
        Me.srchPayments.CustomLinkVisible = False
        Me.srchPayments.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchPayments.InitialSearchText = "Search"
        Me.srchPayments.Location = New System.Drawing.Point(0, 0)
        Me.srchPayments.Name = "srchPayments"
        Me.srchPayments.Size = New System.Drawing.Size(858, 35)
        Me.srchPayments.TabIndex = 21
        '
        'pageAdjustments
        '
        Me.pageAdjustments.Controls.Add(Me.grdAdjustments)
        Me.pageAdjustments.Controls.Add(Me.srchAdjustments)
        Me.pageAdjustments.Location = New System.Drawing.Point(-10000, -10000)
        Me.pageAdjustments.Name = "pageAdjustments"
        Me.pageAdjustments.Size = New System.Drawing.Size(858, 231)
        '
        'grdAdjustments
        '
        Me.grdAdjustments.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAdjustments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAdjustments.Location = New System.Drawing.Point(0, 35)
        Me.grdAdjustments.Name = "grdAdjustments"
        Me.grdAdjustments.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdAdjustments.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdAdjustments.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAdjustments.Size = New System.Drawing.Size(858, 196)
        Me.grdAdjustments.TabIndex = 22
        '
        'srchAdjustments
        '
        Me.srchAdjustments.BackColor = System.Drawing.SystemColors.Control
        Me.srchAdjustments.BannerImage = My.Resources.Images.Accounts_24
        Me.srchAdjustments.BannerLabelText = "Adjustments"
        Me.srchAdjustments.CustomLinkText = "Next"
        Me.srchAdjustments.CustomLinkVisible = False
        Me.srchAdjustments.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchAdjustments.InitialSearchText = "Search"
        Me.srchAdjustments.Location = New System.Drawing.Point(0, 0)
        Me.srchAdjustments.Name = "srchAdjustments"
        Me.srchAdjustments.Size = New System.Drawing.Size(858, 35)
        Me.srchAdjustments.TabIndex = 23
        '
        'tabCtrlBillingInfo
        '
        Me.tabCtrlBillingInfo.Controls.Add(Me.tabBilling)
        Me.tabCtrlBillingInfo.Controls.Add(Me.tabPayment)
        Me.tabCtrlBillingInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabCtrlBillingInfo.Location = New System.Drawing.Point(0, 0)
        Me.tabCtrlBillingInfo.Name = "tabCtrlBillingInfo"
        Me.tabCtrlBillingInfo.SelectedIndex = 0
        Me.tabCtrlBillingInfo.Size = New System.Drawing.Size(882, 471)
        Me.tabCtrlBillingInfo.TabIndex = 0
        '
        'tabBilling
        '
        Me.tabBilling.Controls.Add(Me.UltraGroupBox2)
        Me.tabBilling.Location = New System.Drawing.Point(4, 22)
        Me.tabBilling.Name = "tabBilling"
        Me.tabBilling.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBilling.Size = New System.Drawing.Size(874, 445)
        Me.tabBilling.TabIndex = 0
        Me.tabBilling.Text = "Billing Summary"
        Me.tabBilling.UseVisualStyleBackColor = True
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoft
        Me.UltraGroupBox2.Controls.Add(Me.UltraGroupBox5)
        Me.UltraGroupBox2.Controls.Add(Me.UltraGroupBox3)
        Me.UltraGroupBox2.Controls.Add(Me.UltraGroupBox1)
        Me.UltraGroupBox2.Controls.Add(Me.UltraGroupBox6)
        Me.UltraGroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(868, 439)
        Me.UltraGroupBox2.TabIndex = 3
        Me.UltraGroupBox2.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'UltraGroupBox5
        '
        Me.UltraGroupBox5.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoft
        Me.UltraGroupBox5.Controls.Add(Me.UltraTabControl1)
        Me.UltraGroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox5.Location = New System.Drawing.Point(2, 153)
        Me.UltraGroupBox5.Name = "UltraGroupBox5"
        Me.UltraGroupBox5.Size = New System.Drawing.Size(864, 260)
        Me.UltraGroupBox5.TabIndex = 4
        Me.UltraGroupBox5.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.pageSummary)
        Me.UltraTabControl1.Controls.Add(Me.pageOneTime)
        Me.UltraTabControl1.Controls.Add(Me.pageRecurring)
        Me.UltraTabControl1.Controls.Add(Me.pageCallSummary)
        Me.UltraTabControl1.Controls.Add(Me.pagePaymentsApplied)
        Me.UltraTabControl1.Controls.Add(Me.pageAdjustments)
        Me.UltraTabControl1.Controls.Add(Me.pageNumberCircuitSummary)
        Me.UltraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabControl1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraTabControl1.Location = New System.Drawing.Point(2, 3)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Size = New System.Drawing.Size(860, 255)
        Me.UltraTabControl1.TabIndex = 9
        UltraTab1.TabPage = Me.pageSummary
        UltraTab1.Text = "&Balance Summary"
        UltraTab2.TabPage = Me.pageNumberCircuitSummary
        UltraTab2.Text = "Number / Circuit Summary"
        UltraTab3.TabPage = Me.pageOneTime
        UltraTab3.Text = "&One-Time Charges"
        UltraTab4.TabPage = Me.pageRecurring
        UltraTab4.Text = "&Recurring Charges"
        UltraTab5.TabPage = Me.pageCallSummary
        UltraTab5.Text = "&Calls"
        UltraTab6.Key = "Payments"
        UltraTab6.TabPage = Me.pagePaymentsApplied
        UltraTab6.Text = "P&ayments"
        UltraTab7.TabPage = Me.pageAdjustments
        UltraTab7.Text = "Ad&justments"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5, UltraTab6, UltraTab7})
        Me.UltraTabControl1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(858, 231)
        '
        'UltraGroupBox3
        '
        Appearance46.BackColor = System.Drawing.Color.White
        Me.UltraGroupBox3.Appearance = Appearance46
        Me.UltraGroupBox3.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoft
        Me.UltraGroupBox3.Controls.Add(Me.grdCurrentBillTotals)
        Me.UltraGroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.UltraGroupBox3.Location = New System.Drawing.Point(2, 41)
        Me.UltraGroupBox3.Name = "UltraGroupBox3"
        Me.UltraGroupBox3.Size = New System.Drawing.Size(864, 112)
        Me.UltraGroupBox3.TabIndex = 2
        '
        'grdCurrentBillTotals
        '
        Me.grdCurrentBillTotals.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCurrentBillTotals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCurrentBillTotals.Location = New System.Drawing.Point(2, 0)
        Me.grdCurrentBillTotals.Name = "grdCurrentBillTotals"
        Me.grdCurrentBillTotals.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdCurrentBillTotals.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdCurrentBillTotals.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCurrentBillTotals.Size = New System.Drawing.Size(860, 110)
        Me.grdCurrentBillTotals.TabIndex = 19
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoft
        Me.UltraGroupBox1.Controls.Add(Me.cboBillingPeriod)
        Me.UltraGroupBox1.Controls.Add(Me.lblBillSummaryCaption)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UltraGroupBox1.Location = New System.Drawing.Point(2, 3)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(864, 38)
        Me.UltraGroupBox1.TabIndex = 1
        Me.UltraGroupBox1.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'cboBillingPeriod
        '
        Me.cboBillingPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBillingPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBillingPeriod.FormattingEnabled = True
        Me.cboBillingPeriod.Location = New System.Drawing.Point(499, 8)
        Me.cboBillingPeriod.Name = "cboBillingPeriod"
        Me.cboBillingPeriod.Size = New System.Drawing.Size(360, 21)
        Me.cboBillingPeriod.TabIndex = 1
        '
        'lblBillSummaryCaption
        '
        Appearance15.BackColorAlpha = Infragistics.Win.Alpha.Transparent
        Appearance15.BorderAlpha = Infragistics.Win.Alpha.Transparent
        Me.lblBillSummaryCaption.Appearance = Appearance15
        Me.lblBillSummaryCaption.AutoSize = True
        Me.lblBillSummaryCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillSummaryCaption.Location = New System.Drawing.Point(10, 9)
        Me.lblBillSummaryCaption.Name = "lblBillSummaryCaption"
        Me.lblBillSummaryCaption.Size = New System.Drawing.Size(89, 17)
        Me.lblBillSummaryCaption.TabIndex = 0
        Me.lblBillSummaryCaption.Text = "Bill Summary"
        '
        'UltraGroupBox6
        '
        Me.UltraGroupBox6.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoft
        Me.UltraGroupBox6.Controls.Add(Me.lblShowBilledDate)
        Me.UltraGroupBox6.Controls.Add(Me.lblCaptionBilledDate)
        Me.UltraGroupBox6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UltraGroupBox6.Location = New System.Drawing.Point(2, 413)
        Me.UltraGroupBox6.Name = "UltraGroupBox6"
        Me.UltraGroupBox6.Size = New System.Drawing.Size(864, 24)
        Me.UltraGroupBox6.TabIndex = 5
        Me.UltraGroupBox6.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'lblShowBilledDate
        '
        Appearance34.BackColorAlpha = Infragistics.Win.Alpha.Transparent
        Appearance34.BorderAlpha = Infragistics.Win.Alpha.Transparent
        Appearance34.TextHAlignAsString = "Right"
        Me.lblShowBilledDate.Appearance = Appearance34
        Me.lblShowBilledDate.Location = New System.Drawing.Point(192, 4)
        Me.lblShowBilledDate.Name = "lblShowBilledDate"
        Me.lblShowBilledDate.Size = New System.Drawing.Size(140, 14)
        Me.lblShowBilledDate.TabIndex = 14
        '
        'lblCaptionBilledDate
        '
        Appearance35.BackColorAlpha = Infragistics.Win.Alpha.Transparent
        Appearance35.BorderAlpha = Infragistics.Win.Alpha.Transparent
        Me.lblCaptionBilledDate.Appearance = Appearance35
        Me.lblCaptionBilledDate.AutoSize = True
        Me.lblCaptionBilledDate.Location = New System.Drawing.Point(10, 4)
        Me.lblCaptionBilledDate.Name = "lblCaptionBilledDate"
        Me.lblCaptionBilledDate.Size = New System.Drawing.Size(92, 14)
        Me.lblCaptionBilledDate.TabIndex = 13
        Me.lblCaptionBilledDate.Text = "Bill Creation Date"
        '
        'tabPayment
        '
        Me.tabPayment.Controls.Add(Me.grdFunding)
        Me.tabPayment.Controls.Add(Me.UltraGroupBox4)
        Me.tabPayment.Location = New System.Drawing.Point(4, 22)
        Me.tabPayment.Name = "tabPayment"
        Me.tabPayment.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPayment.Size = New System.Drawing.Size(874, 445)
        Me.tabPayment.TabIndex = 1
        Me.tabPayment.Text = "Payment Information"
        Me.tabPayment.UseVisualStyleBackColor = True
        '
        'grdFunding
        '
        Me.grdFunding.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFunding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFunding.Location = New System.Drawing.Point(3, 41)
        Me.grdFunding.Name = "grdFunding"
        Me.grdFunding.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdFunding.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdFunding.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFunding.Size = New System.Drawing.Size(868, 401)
        Me.grdFunding.TabIndex = 20
        '
        'UltraGroupBox4
        '
        Me.UltraGroupBox4.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoft
        Me.UltraGroupBox4.Controls.Add(Me.cboFunding)
        Me.UltraGroupBox4.Controls.Add(Me.lblPaymentCaption)
        Me.UltraGroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.UltraGroupBox4.Location = New System.Drawing.Point(3, 3)
        Me.UltraGroupBox4.Name = "UltraGroupBox4"
        Me.UltraGroupBox4.Size = New System.Drawing.Size(868, 38)
        Me.UltraGroupBox4.TabIndex = 2
        Me.UltraGroupBox4.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'cboFunding
        '
        Me.cboFunding.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFunding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFunding.FormattingEnabled = True
        Me.cboFunding.Location = New System.Drawing.Point(503, 8)
        Me.cboFunding.Name = "cboFunding"
        Me.cboFunding.Size = New System.Drawing.Size(360, 21)
        Me.cboFunding.TabIndex = 1
        '
        'lblPaymentCaption
        '
        Appearance36.BackColorAlpha = Infragistics.Win.Alpha.Transparent
        Appearance36.BorderAlpha = Infragistics.Win.Alpha.Transparent
        Me.lblPaymentCaption.Appearance = Appearance36
        Me.lblPaymentCaption.AutoSize = True
        Me.lblPaymentCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPaymentCaption.Location = New System.Drawing.Point(10, 9)
        Me.lblPaymentCaption.Name = "lblPaymentCaption"
        Me.lblPaymentCaption.Size = New System.Drawing.Size(61, 17)
        Me.lblPaymentCaption.TabIndex = 0
        Me.lblPaymentCaption.Text = "Payment"
        '
        'AccountBillDetailControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tabCtrlBillingInfo)
        Me.Name = "AccountBillDetailControl"
        Me.Size = New System.Drawing.Size(882, 471)
        Me.pageSummary.ResumeLayout(False)
        Me.pageNumberCircuitSummary.ResumeLayout(False)
        Me.pageOneTime.ResumeLayout(False)
        Me.pageRecurring.ResumeLayout(False)
        Me.pageCallSummary.ResumeLayout(False)
        Me.pagePaymentsApplied.ResumeLayout(False)
        Me.pageAdjustments.ResumeLayout(False)
        Me.tabCtrlBillingInfo.ResumeLayout(False)
        Me.tabBilling.ResumeLayout(False)
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        CType(Me.UltraGroupBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox5.ResumeLayout(False)
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox3.ResumeLayout(False)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        CType(Me.UltraGroupBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox6.ResumeLayout(False)
        Me.UltraGroupBox6.PerformLayout()
        Me.tabPayment.ResumeLayout(False)
        CType(Me.UltraGroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox4.ResumeLayout(False)
        Me.UltraGroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabCtrlBillingInfo As System.Windows.Forms.TabControl
    Friend WithEvents tabBilling As System.Windows.Forms.TabPage
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraGroupBox5 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents pageSummary As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdSummary As CAIRS.GridControl
    Friend WithEvents srchSummary As CAIRS.GridSearchControl
    Friend WithEvents pageOneTime As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdOneTime As CAIRS.GridControl
    Friend WithEvents viewOneTime As CAIRS.ViewManagerControl
    Friend WithEvents srchOneTime As CAIRS.GridSearchControl
    Friend WithEvents pageRecurring As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdRecurring As CAIRS.GridControl
    Friend WithEvents viewRecurring As CAIRS.ViewManagerControl
    Friend WithEvents srchRecurring As CAIRS.GridSearchControl
    Friend WithEvents pageCallSummary As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdCallSummary As CAIRS.GridControl
    Friend WithEvents viewCalls As CAIRS.ViewManagerControl
    Friend WithEvents srchCallSummary As CAIRS.GridSearchControl
    Friend WithEvents pagePaymentsApplied As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdPayments As CAIRS.GridControl
    Friend WithEvents srchPayments As CAIRS.GridSearchControl
    Friend WithEvents pageAdjustments As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdAdjustments As CAIRS.GridControl
    Friend WithEvents srchAdjustments As CAIRS.GridSearchControl
    Friend WithEvents pageNumberCircuitSummary As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdNumberCircuitSummary As CAIRS.GridControl
    Friend WithEvents srchNumberCircuitSummary As CAIRS.GridSearchControl
    Friend WithEvents UltraGroupBox3 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdCurrentBillTotals As CAIRS.GridControl
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cboBillingPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents lblBillSummaryCaption As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraGroupBox6 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents lblShowBilledDate As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblCaptionBilledDate As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents tabPayment As System.Windows.Forms.TabPage
    Friend WithEvents grdFunding As CAIRS.GridControl
    Friend WithEvents UltraGroupBox4 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cboFunding As System.Windows.Forms.ComboBox
    Friend WithEvents lblPaymentCaption As Infragistics.Win.Misc.UltraLabel

End Class
