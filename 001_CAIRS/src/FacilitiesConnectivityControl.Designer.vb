Partial Class FacilitiesConnectivityControl
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.pageView = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdView = New GridControl()
        Me.pageEdit = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.uGrid = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.pageNetwork = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grpNetworkConnectivity = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost2 = New System.Windows.Forms.Integration.ElementHost()
        Me.NetworkConnectivityViewControl1 = New Unique.CAIRS.WPF.Areas.Facilities.Connectivity.NetworkConnectivityViewControl()
        Me.pageDedicatedPlant = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdDedicatedPlant = New GridControl()
        Me.srchDedicatedPlant = New GridSearchControl()
        Me.pageImport = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdImport = New GridControl()
        Me.srchImportedData = New GridSearchControl()
        Me.btnRetryImport = New Infragistics.Win.Misc.UltraButton()
        Me.pageByPath = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdByPath = New GridControl()
        Me.srchByPath = New GridSearchControl()
        Me.pageRaw = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdRaw = New GridControl()
        Me.srchRaw = New GridSearchControl()
        Me.pageNearestBuilding = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grpNearestBuilding = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdNearestBuilding = New GridControl()
        Me.srchNearestBuilding = New GridSearchControl()
        Me.chkNearestBuildingIncludeTotalPaths = New System.Windows.Forms.CheckBox()
        Me.ultraTabCrossConnect = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.grpConnectivity = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcDetails = New AddModifyDisplayControl()
        Me.pnlMainActions = New System.Windows.Forms.Panel()
        Me.btnManagePorts = New Infragistics.Win.Misc.UltraButton()
        Me.btnLoadDedicatedPlant = New Infragistics.Win.Misc.UltraButton()
        Me.UltraExpandableGroupBox1 = New Infragistics.Win.Misc.UltraExpandableGroupBox()
        Me.UltraExpandableGroupBoxPanel1 = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel()
        Me.grpContainer = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grpMultipleConnections = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.MultipleLocationSelectControl1 = New Unique.CAIRS.WPF.Areas.Facilities.Connectivity.MultipleLocationSelectControl()
        Me.RotatingCircle1 = New Unique.CAIRS.UI.RotatingCircle()
        Me.pageView.SuspendLayout()
        Me.pageEdit.SuspendLayout()
        CType(Me.uGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageNetwork.SuspendLayout()
        CType(Me.grpNetworkConnectivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNetworkConnectivity.SuspendLayout()
        Me.pageDedicatedPlant.SuspendLayout()
        Me.pageImport.SuspendLayout()
        Me.srchImportedData.SuspendLayout()
        Me.pageByPath.SuspendLayout()
        Me.pageRaw.SuspendLayout()
        Me.pageNearestBuilding.SuspendLayout()
        CType(Me.grpNearestBuilding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNearestBuilding.SuspendLayout()
        Me.srchNearestBuilding.SuspendLayout()
        CType(Me.ultraTabCrossConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ultraTabCrossConnect.SuspendLayout()
        CType(Me.grpConnectivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConnectivity.SuspendLayout()
        Me.pnlMainActions.SuspendLayout()
        CType(Me.UltraExpandableGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExpandableGroupBox1.SuspendLayout()
        CType(Me.grpContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpContainer.SuspendLayout()
        CType(Me.grpMultipleConnections, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMultipleConnections.SuspendLayout()
        Me.SuspendLayout()
        '
        'pageView
        '
        Me.pageView.Controls.Add(Me.grdView)
        Me.pageView.Location = New System.Drawing.Point(1, 23)
        Me.pageView.Name = "pageView"
        Me.pageView.Size = New System.Drawing.Size(740, 248)
        '
        'grdView
        '
        Me.grdView.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdView.Location = New System.Drawing.Point(0, 0)
        Me.grdView.Name = "grdView"
        Me.grdView.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdView.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdView.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdView.Size = New System.Drawing.Size(740, 248)
        Me.grdView.SkipLoadIndicator = False
        Me.grdView.TabIndex = 12
        '
        'pageEdit
        '
        Me.pageEdit.Controls.Add(Me.uGrid)
        Me.pageEdit.Location = New System.Drawing.Point(-10000, -10000)
        Me.pageEdit.Name = "pageEdit"
        Me.pageEdit.Size = New System.Drawing.Size(740, 248)
        '
        'uGrid
        '
        Me.uGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uGrid.Location = New System.Drawing.Point(0, 0)
        Me.uGrid.Name = "uGrid"
        Me.uGrid.Size = New System.Drawing.Size(740, 248)
        Me.uGrid.TabIndex = 0
        '
        'pageNetwork
        '
        Me.pageNetwork.Controls.Add(Me.grpNetworkConnectivity)
        Me.pageNetwork.Location = New System.Drawing.Point(-10000, -10000)
        Me.pageNetwork.Name = "pageNetwork"
        Me.pageNetwork.Size = New System.Drawing.Size(740, 248)
        '
        'grpNetworkConnectivity
        '
        Me.grpNetworkConnectivity.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangle
        Me.grpNetworkConnectivity.Controls.Add(Me.ElementHost2)
        Me.grpNetworkConnectivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpNetworkConnectivity.Location = New System.Drawing.Point(0, 0)
        Me.grpNetworkConnectivity.Name = "grpNetworkConnectivity"
        Me.grpNetworkConnectivity.Size = New System.Drawing.Size(740, 248)
        Me.grpNetworkConnectivity.TabIndex = 10
        Me.grpNetworkConnectivity.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'ElementHost2
        '
        Me.ElementHost2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost2.Location = New System.Drawing.Point(1, 0)
        Me.ElementHost2.Name = "ElementHost2"
        Me.ElementHost2.Size = New System.Drawing.Size(738, 247)
        Me.ElementHost2.TabIndex = 0
        Me.ElementHost2.Text = "ElementHost2"
        Me.ElementHost2.Child = Me.NetworkConnectivityViewControl1
        '
        'pageDedicatedPlant
        '
        Me.pageDedicatedPlant.Controls.Add(Me.grdDedicatedPlant)
        Me.pageDedicatedPlant.Controls.Add(Me.srchDedicatedPlant)
        Me.pageDedicatedPlant.Location = New System.Drawing.Point(-10000, -10000)
        Me.pageDedicatedPlant.Name = "pageDedicatedPlant"
        Me.pageDedicatedPlant.Size = New System.Drawing.Size(740, 248)
        '
        'grdDedicatedPlant
        '
        Me.grdDedicatedPlant.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdDedicatedPlant.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDedicatedPlant.Location = New System.Drawing.Point(0, 35)
        Me.grdDedicatedPlant.Name = "grdDedicatedPlant"
        Me.grdDedicatedPlant.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdDedicatedPlant.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdDedicatedPlant.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdDedicatedPlant.Size = New System.Drawing.Size(740, 213)
        Me.grdDedicatedPlant.SkipLoadIndicator = False
        Me.grdDedicatedPlant.TabIndex = 3
        '
        'srchDedicatedPlant
        '
        Me.srchDedicatedPlant.BackColor = System.Drawing.SystemColors.Control
        Me.srchDedicatedPlant.BannerImage = My.Resources.Images.Connections_configuration_24
        Me.srchDedicatedPlant.BannerLabelText = "Available Connectivity"
        Me.srchDedicatedPlant.CustomLinkText = "Next"
        Me.srchDedicatedPlant.CustomLinkVisible = False
        Me.srchDedicatedPlant.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchDedicatedPlant.InitialSearchText = "Search"
        Me.srchDedicatedPlant.Location = New System.Drawing.Point(0, 0)
        Me.srchDedicatedPlant.Name = "srchDedicatedPlant"
        Me.srchDedicatedPlant.Size = New System.Drawing.Size(740, 35)
        Me.srchDedicatedPlant.TabIndex = 2
        '
        'pageImport
        '
        Me.pageImport.Controls.Add(Me.grdImport)
        Me.pageImport.Controls.Add(Me.srchImportedData)
        Me.pageImport.Location = New System.Drawing.Point(-10000, -10000)
        Me.pageImport.Name = "pageImport"
        Me.pageImport.Size = New System.Drawing.Size(740, 248)
        '
        'grdImport
        '
        Me.grdImport.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdImport.Location = New System.Drawing.Point(0, 35)
        Me.grdImport.Name = "grdImport"
        Me.grdImport.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdImport.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdImport.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdImport.Size = New System.Drawing.Size(740, 213)
        Me.grdImport.SkipLoadIndicator = False
        Me.grdImport.TabIndex = 10
        '
        'srchImportedData
        '
        Me.srchImportedData.BackColor = System.Drawing.SystemColors.Control
        Me.srchImportedData.BannerImage = Nothing
        Me.srchImportedData.BannerLabelText = "Imported Data"
        Me.srchImportedData.Controls.Add(Me.btnRetryImport)
        Me.srchImportedData.CustomLinkText = "Next"
        Me.srchImportedData.CustomLinkVisible = False
        Me.srchImportedData.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchImportedData.InitialSearchText = "Search"
        Me.srchImportedData.Location = New System.Drawing.Point(0, 0)
        Me.srchImportedData.Name = "srchImportedData"
        Me.srchImportedData.ShowSearchOptions = False
        Me.srchImportedData.Size = New System.Drawing.Size(740, 35)
        Me.srchImportedData.TabIndex = 11
        '
        'btnRetryImport
        '
        Me.btnRetryImport.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPToolbarButton
        Me.btnRetryImport.Location = New System.Drawing.Point(526, 4)
        Me.btnRetryImport.Name = "btnRetryImport"
        Me.btnRetryImport.Size = New System.Drawing.Size(126, 25)
        Me.btnRetryImport.TabIndex = 2
        Me.btnRetryImport.Text = "Retry Import"
        '
        'pageByPath
        '
        Me.pageByPath.Controls.Add(Me.grdByPath)
        Me.pageByPath.Controls.Add(Me.srchByPath)
        Me.pageByPath.Location = New System.Drawing.Point(-10000, -10000)
        Me.pageByPath.Name = "pageByPath"
        Me.pageByPath.Size = New System.Drawing.Size(740, 248)
        '
        'grdByPath
        '
        Me.grdByPath.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdByPath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdByPath.Location = New System.Drawing.Point(0, 35)
        Me.grdByPath.Name = "grdByPath"
        Me.grdByPath.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdByPath.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdByPath.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdByPath.Size = New System.Drawing.Size(740, 213)
        Me.grdByPath.SkipLoadIndicator = False
        Me.grdByPath.TabIndex = 12
        '
        'srchByPath
        '
        Me.srchByPath.BackColor = System.Drawing.SystemColors.Control
        Me.srchByPath.BannerImage = Nothing
        Me.srchByPath.BannerLabelText = "Imported Data by Path"
        Me.srchByPath.CustomLinkText = "Next"
        Me.srchByPath.CustomLinkVisible = False
        Me.srchByPath.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchByPath.InitialSearchText = "Search"
        Me.srchByPath.Location = New System.Drawing.Point(0, 0)
        Me.srchByPath.Name = "srchByPath"
        Me.srchByPath.ShowSearchOptions = False
        Me.srchByPath.Size = New System.Drawing.Size(740, 35)
        Me.srchByPath.TabIndex = 13
        '
        'pageRaw
        '
        Me.pageRaw.Controls.Add(Me.grdRaw)
        Me.pageRaw.Controls.Add(Me.srchRaw)
        Me.pageRaw.Location = New System.Drawing.Point(-10000, -10000)
        Me.pageRaw.Name = "pageRaw"
        Me.pageRaw.Size = New System.Drawing.Size(740, 248)
        '
        'grdRaw
        '
        Me.grdRaw.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRaw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRaw.Location = New System.Drawing.Point(0, 35)
        Me.grdRaw.Name = "grdRaw"
        Me.grdRaw.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdRaw.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdRaw.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRaw.Size = New System.Drawing.Size(740, 213)
        Me.grdRaw.SkipLoadIndicator = False
        Me.grdRaw.TabIndex = 12
        '
        'srchRaw
        '
        Me.srchRaw.BackColor = System.Drawing.SystemColors.Control
        Me.srchRaw.BannerImage = Nothing
        Me.srchRaw.BannerLabelText = "Raw Imported Data"
        Me.srchRaw.CustomLinkText = "Next"
        Me.srchRaw.CustomLinkVisible = False
        Me.srchRaw.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchRaw.InitialSearchText = "Search"
        Me.srchRaw.Location = New System.Drawing.Point(0, 0)
        Me.srchRaw.Name = "srchRaw"
        Me.srchRaw.ShowSearchOptions = False
        Me.srchRaw.Size = New System.Drawing.Size(740, 35)
        Me.srchRaw.TabIndex = 13
        '
        'pageNearestBuilding
        '
        Me.pageNearestBuilding.Controls.Add(Me.grpNearestBuilding)
        Me.pageNearestBuilding.Location = New System.Drawing.Point(-10000, -10000)
        Me.pageNearestBuilding.Name = "pageNearestBuilding"
        Me.pageNearestBuilding.Size = New System.Drawing.Size(740, 248)
        '
        'grpNearestBuilding
        '
        Me.grpNearestBuilding.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2007LightGlassRounded
        Me.grpNearestBuilding.Controls.Add(Me.grdNearestBuilding)
        Me.grpNearestBuilding.Controls.Add(Me.srchNearestBuilding)
        Me.grpNearestBuilding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpNearestBuilding.Location = New System.Drawing.Point(0, 0)
        Me.grpNearestBuilding.Name = "grpNearestBuilding"
        Me.grpNearestBuilding.Size = New System.Drawing.Size(740, 248)
        Me.grpNearestBuilding.TabIndex = 0
        Me.grpNearestBuilding.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdNearestBuilding
        '
        Me.grdNearestBuilding.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdNearestBuilding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdNearestBuilding.Location = New System.Drawing.Point(2, 38)
        Me.grdNearestBuilding.Name = "grdNearestBuilding"
        Me.grdNearestBuilding.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdNearestBuilding.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdNearestBuilding.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdNearestBuilding.Size = New System.Drawing.Size(736, 208)
        Me.grdNearestBuilding.SkipLoadIndicator = False
        Me.grdNearestBuilding.TabIndex = 0
        '
        'srchNearestBuilding
        '
        Me.srchNearestBuilding.BackColor = System.Drawing.SystemColors.Control
        Me.srchNearestBuilding.BannerImage = My.Resources.Images.Building_24
        Me.srchNearestBuilding.BannerLabelText = "Nearest Buildings"
        Me.srchNearestBuilding.Controls.Add(Me.chkNearestBuildingIncludeTotalPaths)
        Me.srchNearestBuilding.CustomLinkText = "Next"
        Me.srchNearestBuilding.CustomLinkVisible = False
        Me.srchNearestBuilding.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchNearestBuilding.InitialSearchText = "Search"
        Me.srchNearestBuilding.Location = New System.Drawing.Point(2, 3)
        Me.srchNearestBuilding.Name = "srchNearestBuilding"
        Me.srchNearestBuilding.ShowSearchOptions = False
        Me.srchNearestBuilding.Size = New System.Drawing.Size(736, 35)
        Me.srchNearestBuilding.TabIndex = 3
        '
        'chkNearestBuildingIncludeTotalPaths
        '
        Me.chkNearestBuildingIncludeTotalPaths.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkNearestBuildingIncludeTotalPaths.AutoSize = True
        Me.chkNearestBuildingIncludeTotalPaths.BackColor = System.Drawing.Color.Transparent
        Me.chkNearestBuildingIncludeTotalPaths.Location = New System.Drawing.Point(605, 10)
        Me.chkNearestBuildingIncludeTotalPaths.Name = "chkNearestBuildingIncludeTotalPaths"
        Me.chkNearestBuildingIncludeTotalPaths.Size = New System.Drawing.Size(122, 17)
        Me.chkNearestBuildingIncludeTotalPaths.TabIndex = 2
        Me.chkNearestBuildingIncludeTotalPaths.Text = "&Include Total Paths"
        Me.chkNearestBuildingIncludeTotalPaths.UseVisualStyleBackColor = False
        '
        'ultraTabCrossConnect
        '
        Me.ultraTabCrossConnect.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.ultraTabCrossConnect.Controls.Add(Me.pageEdit)
        Me.ultraTabCrossConnect.Controls.Add(Me.pageImport)
        Me.ultraTabCrossConnect.Controls.Add(Me.pageByPath)
        Me.ultraTabCrossConnect.Controls.Add(Me.pageRaw)
        Me.ultraTabCrossConnect.Controls.Add(Me.pageView)
        Me.ultraTabCrossConnect.Controls.Add(Me.pageDedicatedPlant)
        Me.ultraTabCrossConnect.Controls.Add(Me.pageNearestBuilding)
        Me.ultraTabCrossConnect.Controls.Add(Me.pageNetwork)
        Me.ultraTabCrossConnect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ultraTabCrossConnect.Location = New System.Drawing.Point(2, 102)
        Me.ultraTabCrossConnect.Name = "ultraTabCrossConnect"
        Me.ultraTabCrossConnect.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.ultraTabCrossConnect.Size = New System.Drawing.Size(742, 272)
        Me.ultraTabCrossConnect.TabIndex = 7
        UltraTab1.TabPage = Me.pageView
        UltraTab1.Text = "View"
        UltraTab2.TabPage = Me.pageEdit
        UltraTab2.Text = "Edit"
        UltraTab5.TabPage = Me.pageNetwork
        UltraTab5.Text = "Network"
        UltraTab6.TabPage = Me.pageDedicatedPlant
        UltraTab6.Text = "Dedicated Plant"
        UltraTab6.ToolTipText = "Search and load available dedicated plant."
        UltraTab7.TabPage = Me.pageImport
        UltraTab7.Text = "Imported Data"
        UltraTab3.TabPage = Me.pageByPath
        UltraTab3.Text = "Imported Data By Path"
        UltraTab4.TabPage = Me.pageRaw
        UltraTab4.Text = "Raw Imported Data"
        UltraTab8.TabPage = Me.pageNearestBuilding
        UltraTab8.Text = "Nearest Building"
        Me.ultraTabCrossConnect.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab5, UltraTab6, UltraTab7, UltraTab3, UltraTab4, UltraTab8})
        Me.ultraTabCrossConnect.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(740, 248)
        '
        'grpConnectivity
        '
        Me.grpConnectivity.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangle
        Me.grpConnectivity.Controls.Add(Me.amcDetails)
        Me.grpConnectivity.Controls.Add(Me.pnlMainActions)
        Me.grpConnectivity.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpConnectivity.Location = New System.Drawing.Point(2, 33)
        Me.grpConnectivity.Name = "grpConnectivity"
        Me.grpConnectivity.Size = New System.Drawing.Size(742, 69)
        Me.grpConnectivity.TabIndex = 8
        Me.grpConnectivity.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'amcDetails
        '
        Me.amcDetails.BackColor = System.Drawing.Color.White
        Me.amcDetails.BannerImage = Nothing
        Me.amcDetails.BannerLabelText = Nothing
        Me.amcDetails.BannerVisible = False
        Me.amcDetails.Caption = "Connectivity"
        Me.amcDetails.DefaultCustomDisplayDataset = Nothing
        Me.amcDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcDetails.DontRetrieveDropDown = Nothing
        Me.amcDetails.IsValidateParticularFields = False
        Me.amcDetails.Location = New System.Drawing.Point(1, 0)
        Me.amcDetails.LstLimitFieldVisibility = Nothing
        Me.amcDetails.MetaEditManager = Nothing
        Me.amcDetails.ModelState = Nothing
        Me.amcDetails.Name = "amcDetails"
        Me.amcDetails.ShowBannerCaption = False
        Me.amcDetails.ShowCaption = True
        Me.amcDetails.ShowCardView = False
        Me.amcDetails.ShowImageSelectorOnByteField = True
        Me.amcDetails.Size = New System.Drawing.Size(590, 68)
        Me.amcDetails.SkipLoadIndicator = False
        Me.amcDetails.SuspendDisplayCustomizationChangeSaving = False
        Me.amcDetails.TabIndex = 6
        '
        'pnlMainActions
        '
        Me.pnlMainActions.Controls.Add(Me.btnManagePorts)
        Me.pnlMainActions.Controls.Add(Me.btnLoadDedicatedPlant)
        Me.pnlMainActions.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlMainActions.Location = New System.Drawing.Point(591, 0)
        Me.pnlMainActions.Name = "pnlMainActions"
        Me.pnlMainActions.Size = New System.Drawing.Size(150, 68)
        Me.pnlMainActions.TabIndex = 9
        '
        'btnManagePorts
        '
        Me.btnManagePorts.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPToolbarButton
        Me.btnManagePorts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnManagePorts.Location = New System.Drawing.Point(0, 35)
        Me.btnManagePorts.Name = "btnManagePorts"
        Me.btnManagePorts.Size = New System.Drawing.Size(150, 33)
        Me.btnManagePorts.TabIndex = 8
        Me.btnManagePorts.Text = "Manage &Port Connections"
        '
        'btnLoadDedicatedPlant
        '
        Me.btnLoadDedicatedPlant.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPToolbarButton
        Me.btnLoadDedicatedPlant.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnLoadDedicatedPlant.Location = New System.Drawing.Point(0, 0)
        Me.btnLoadDedicatedPlant.Name = "btnLoadDedicatedPlant"
        Me.btnLoadDedicatedPlant.Size = New System.Drawing.Size(150, 35)
        Me.btnLoadDedicatedPlant.TabIndex = 7
        Me.btnLoadDedicatedPlant.Text = "&Load Dedicated Plant"
        '
        'UltraExpandableGroupBox1
        '
        Me.UltraExpandableGroupBox1.Controls.Add(Me.UltraExpandableGroupBoxPanel1)
        Me.UltraExpandableGroupBox1.ExpandedSize = New System.Drawing.Size(117, 32)
        Me.UltraExpandableGroupBox1.Location = New System.Drawing.Point(596, 11)
        Me.UltraExpandableGroupBox1.Name = "UltraExpandableGroupBox1"
        Me.UltraExpandableGroupBox1.Size = New System.Drawing.Size(117, 35)
        Me.UltraExpandableGroupBox1.TabIndex = 8
        Me.UltraExpandableGroupBox1.Text = "UltraExpandableGroupBox1"
        '
        'UltraExpandableGroupBoxPanel1
        '
        Me.UltraExpandableGroupBoxPanel1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExpandableGroupBoxPanel1.Name = "UltraExpandableGroupBoxPanel1"
        Me.UltraExpandableGroupBoxPanel1.Size = New System.Drawing.Size(111, 0)
        Me.UltraExpandableGroupBoxPanel1.TabIndex = 0
        Me.UltraExpandableGroupBoxPanel1.Visible = False
        '
        'grpContainer
        '
        Me.grpContainer.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2007LightGlassRounded
        Me.grpContainer.Controls.Add(Me.ultraTabCrossConnect)
        Me.grpContainer.Controls.Add(Me.grpConnectivity)
        Me.grpContainer.Controls.Add(Me.grpMultipleConnections)
        Me.grpContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpContainer.Location = New System.Drawing.Point(0, 0)
        Me.grpContainer.Name = "grpContainer"
        Me.grpContainer.Size = New System.Drawing.Size(746, 376)
        Me.grpContainer.TabIndex = 9
        Me.grpContainer.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grpMultipleConnections
        '
        Me.grpMultipleConnections.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangle
        Me.grpMultipleConnections.Controls.Add(Me.ElementHost1)
        Me.grpMultipleConnections.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpMultipleConnections.Location = New System.Drawing.Point(2, 3)
        Me.grpMultipleConnections.Name = "grpMultipleConnections"
        Me.grpMultipleConnections.Size = New System.Drawing.Size(742, 30)
        Me.grpMultipleConnections.TabIndex = 9
        Me.grpMultipleConnections.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(1, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(740, 29)
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.MultipleLocationSelectControl1
        '
        'RotatingCircle1
        '
        Me.RotatingCircle1.Active = True
        Me.RotatingCircle1.Color = System.Drawing.Color.DarkGray
        Me.RotatingCircle1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RotatingCircle1.InnerCircleRadius = 8
        Me.RotatingCircle1.Location = New System.Drawing.Point(0, 0)
        Me.RotatingCircle1.Name = "RotatingCircle1"
        Me.RotatingCircle1.NumberSpoke = 10
        Me.RotatingCircle1.OuterCircleRadius = 10
        Me.RotatingCircle1.RotationSpeed = 100
        Me.RotatingCircle1.Size = New System.Drawing.Size(746, 376)
        Me.RotatingCircle1.SpokeThickness = 4
        Me.RotatingCircle1.StylePreset = Unique.CAIRS.UI.RotatingCircle.StylePresets.MacOSX
        Me.RotatingCircle1.TabIndex = 10
        Me.RotatingCircle1.Text = "RotatingCircle1"
        Me.RotatingCircle1.Visible = False
        '
        'FacilitiesConnectivityControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.grpContainer)
        Me.Controls.Add(Me.RotatingCircle1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FacilitiesConnectivityControl"
        Me.Size = New System.Drawing.Size(746, 376)
        Me.pageView.ResumeLayout(False)
        Me.pageEdit.ResumeLayout(False)
        CType(Me.uGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageNetwork.ResumeLayout(False)
        CType(Me.grpNetworkConnectivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNetworkConnectivity.ResumeLayout(False)
        Me.pageDedicatedPlant.ResumeLayout(False)
        Me.pageImport.ResumeLayout(False)
        Me.srchImportedData.ResumeLayout(False)
        Me.pageByPath.ResumeLayout(False)
        Me.pageRaw.ResumeLayout(False)
        Me.pageNearestBuilding.ResumeLayout(False)
        CType(Me.grpNearestBuilding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNearestBuilding.ResumeLayout(False)
        Me.srchNearestBuilding.ResumeLayout(False)
        Me.srchNearestBuilding.PerformLayout()
        CType(Me.ultraTabCrossConnect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ultraTabCrossConnect.ResumeLayout(False)
        CType(Me.grpConnectivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConnectivity.ResumeLayout(False)
        Me.pnlMainActions.ResumeLayout(False)
        CType(Me.UltraExpandableGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExpandableGroupBox1.ResumeLayout(False)
        CType(Me.grpContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpContainer.ResumeLayout(False)
        CType(Me.grpMultipleConnections, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMultipleConnections.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
