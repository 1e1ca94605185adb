<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCustomerCodeDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("36a1a9aa-2a64-42d6-8ce7-a9bedad4de1d"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("5a1131e3-3685-4aad-9446-c346bd5bb2f1"), New System.Guid("843a52eb-b548-46c9-b426-4b4b40309b76"), 0, New System.Guid("36a1a9aa-2a64-42d6-8ce7-a9bedad4de1d"), -1)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("406b4238-6f3d-4b03-b2a1-74b372818951"), New System.Guid("b47594ce-ff5f-4b6c-b86d-ae82ba4e904a"), -1, New System.Guid("36a1a9aa-2a64-42d6-8ce7-a9bedad4de1d"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("94bcc34f-9d98-4dea-8ce9-7e44b927073e"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("20102eeb-817c-4a4d-9d61-553b3e1a34f4"), New System.Guid("782d6dc3-ee46-4b66-ad80-b4d958cde42d"), 0, New System.Guid("94bcc34f-9d98-4dea-8ce9-7e44b927073e"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("2e856f37-8db7-4267-ac1d-f47f24206268"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("2c9eface-f432-417f-be2e-19387969b63a"), New System.Guid("a139100e-7aad-4245-8f29-4911fd4cf500"), 0, New System.Guid("2e856f37-8db7-4267-ac1d-f47f24206268"), -1)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("a139100e-7aad-4245-8f29-4911fd4cf500"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("782d6dc3-ee46-4b66-ad80-b4d958cde42d"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("843a52eb-b548-46c9-b426-4b4b40309b76"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("b47594ce-ff5f-4b6c-b86d-ae82ba4e904a"))
        Me.grpAssignedNameOrNumber = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdAssignedNameOrNumber = New CAIRS.GridControl()
        Me.grpUnassigedNumber = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdUnassignedNumber = New CAIRS.GridControl()
        Me.srchAvailable = New CAIRS.GridSearchControl()
        Me.grpRelatedAccounts = New Infragistics.Win.Misc.UltraGroupBox()
        Me.AccountManagementControl1 = New CAIRS.AccountManagementControl()
        Me.grpCustomerCodeDetail = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcCustomerCodeDetail = New CAIRS.AddModifyDisplayControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.UltraStatusBar1 = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        CType(Me.grpAssignedNameOrNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAssignedNameOrNumber.SuspendLayout()
        CType(Me.grpUnassigedNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUnassigedNumber.SuspendLayout()
        CType(Me.grpRelatedAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRelatedAccounts.SuspendLayout()
        CType(Me.grpCustomerCodeDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCustomerCodeDetail.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAssignedNameOrNumber
        '
        Me.grpAssignedNameOrNumber.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.WindowsVista
        Me.grpAssignedNameOrNumber.Controls.Add(Me.grdAssignedNameOrNumber)
        Me.grpAssignedNameOrNumber.Location = New System.Drawing.Point(0, 19)
        Me.grpAssignedNameOrNumber.Name = "grpAssignedNameOrNumber"
        Me.grpAssignedNameOrNumber.Size = New System.Drawing.Size(295, 344)
        Me.grpAssignedNameOrNumber.TabIndex = 28
        Me.grpAssignedNameOrNumber.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdAssignedNameOrNumber
        '
        Me.grdAssignedNameOrNumber.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAssignedNameOrNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAssignedNameOrNumber.Location = New System.Drawing.Point(2, 3)
        Me.grdAssignedNameOrNumber.Name = "grdAssignedNameOrNumber"
        Me.grdAssignedNameOrNumber.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdAssignedNameOrNumber.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdAssignedNameOrNumber.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAssignedNameOrNumber.Size = New System.Drawing.Size(291, 339)
        Me.grdAssignedNameOrNumber.TabIndex = 29
        '
        'grpUnassigedNumber
        '
        Me.grpUnassigedNumber.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.WindowsVista
        Me.grpUnassigedNumber.Controls.Add(Me.grdUnassignedNumber)
        Me.grpUnassigedNumber.Controls.Add(Me.srchAvailable)
        Me.grpUnassigedNumber.Controls.Add(Me.UltraStatusBar1)
        Me.grpUnassigedNumber.Location = New System.Drawing.Point(0, 19)
        Me.grpUnassigedNumber.Name = "grpUnassigedNumber"
        Me.grpUnassigedNumber.Size = New System.Drawing.Size(792, 344)
        Me.grpUnassigedNumber.TabIndex = 27
        Me.grpUnassigedNumber.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdUnassignedNumber
        '
        Me.grdUnassignedNumber.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdUnassignedNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdUnassignedNumber.Location = New System.Drawing.Point(2, 36)
        Me.grdUnassignedNumber.Name = "grdUnassignedNumber"
        Me.grdUnassignedNumber.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdUnassignedNumber.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdUnassignedNumber.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdUnassignedNumber.Size = New System.Drawing.Size(788, 283)
        Me.grdUnassignedNumber.TabIndex = 30
        '
        'srchAvailable
        '
        Me.srchAvailable.BackColor = System.Drawing.SystemColors.Control
        Me.srchAvailable.BannerImage = Nothing
        Me.srchAvailable.BannerLabelText = ""
        Me.srchAvailable.CustomLinkText = "Next"
        Me.srchAvailable.CustomLinkVisible = False
        Me.srchAvailable.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchAvailable.InitialSearchText = ""
        Me.srchAvailable.Location = New System.Drawing.Point(2, 3)
        Me.srchAvailable.Name = "srchAvailable"
        Me.srchAvailable.Size = New System.Drawing.Size(788, 33)
        Me.srchAvailable.TabIndex = 31
        '
        'grpRelatedAccounts
        '
        Me.grpRelatedAccounts.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.WindowsVista
        Me.grpRelatedAccounts.Controls.Add(Me.AccountManagementControl1)
        Me.grpRelatedAccounts.Location = New System.Drawing.Point(0, 19)
        Me.grpRelatedAccounts.Name = "grpRelatedAccounts"
        Me.grpRelatedAccounts.Size = New System.Drawing.Size(745, 323)
        Me.grpRelatedAccounts.TabIndex = 29
        Me.grpRelatedAccounts.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'AccountManagementControl1
        '
        Me.AccountManagementControl1.DefaultChargeType = Nothing
        Me.AccountManagementControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AccountManagementControl1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AccountManagementControl1.IncludeAllChargeTypes = False
        Me.AccountManagementControl1.Location = New System.Drawing.Point(2, 3)
        Me.AccountManagementControl1.Name = "AccountManagementControl1"
        Me.AccountManagementControl1.Size = New System.Drawing.Size(741, 318)
        Me.AccountManagementControl1.TabIndex = 0
        Me.AccountManagementControl1.WorkOrderInfo = Nothing
        '
        'grpCustomerCodeDetail
        '
        Me.grpCustomerCodeDetail.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.WindowsVista
        Me.grpCustomerCodeDetail.Controls.Add(Me.amcCustomerCodeDetail)
        Me.grpCustomerCodeDetail.Location = New System.Drawing.Point(0, 19)
        Me.grpCustomerCodeDetail.Name = "grpCustomerCodeDetail"
        Me.grpCustomerCodeDetail.Size = New System.Drawing.Size(342, 323)
        Me.grpCustomerCodeDetail.TabIndex = 26
        Me.grpCustomerCodeDetail.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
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
        Me.amcCustomerCodeDetail.ModelState = Nothing
        Me.amcCustomerCodeDetail.Name = "amcCustomerCodeDetail"
        Me.amcCustomerCodeDetail.ShowBannerCaption = False
        Me.amcCustomerCodeDetail.ShowCaption = False
        Me.amcCustomerCodeDetail.ShowCardView = True
        Me.amcCustomerCodeDetail.ShowImageSelectorOnByteField = True
        Me.amcCustomerCodeDetail.Size = New System.Drawing.Size(338, 318)
        Me.amcCustomerCodeDetail.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCustomerCodeDetail.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.VeryFastAnimation
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Dynamic_VisualStudio2005
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane1.DockedBefore = New System.Guid("94bcc34f-9d98-4dea-8ce9-7e44b927073e")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1649, 763)
        DockableControlPane1.Control = Me.grpAssignedNameOrNumber
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(12, 402, 283, 197)
        DockableControlPane1.Size = New System.Drawing.Size(54, 100)
        DockableControlPane1.Text = "Related Numbers"
        DockableControlPane2.Control = Me.grpUnassigedNumber
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(308, 402, 689, 197)
        DockableControlPane2.Size = New System.Drawing.Size(145, 100)
        DockableControlPane2.Text = "Unassigned Numbers"
        DockableControlPane2.ToolTipCaption = "Double Click to relate an unassigned number to the current customer code."
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(1092, 363)
        DockAreaPane2.DockedBefore = New System.Guid("2e856f37-8db7-4267-ac1d-f47f24206268")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2255, 472)
        DockableControlPane3.Control = Me.grpRelatedAccounts
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(517, 30, 283, 197)
        DockableControlPane3.Size = New System.Drawing.Size(100, 100)
        DockableControlPane3.Text = "Related Accounts"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3})
        DockAreaPane2.Size = New System.Drawing.Size(745, 342)
        DockAreaPane3.DockedBefore = New System.Guid("a139100e-7aad-4245-8f29-4911fd4cf500")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1681, 160)
        DockableControlPane4.Control = Me.grpCustomerCodeDetail
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(127, 88, 283, 197)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "Customer Code Detail"
        DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4})
        DockAreaPane3.Size = New System.Drawing.Size(342, 342)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(1028, 224)
        DockAreaPane4.DockedBefore = New System.Guid("782d6dc3-ee46-4b66-ad80-b4d958cde42d")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1681, 160)
        DockAreaPane4.Size = New System.Drawing.Size(320, 224)
        DockAreaPane5.DockedBefore = New System.Guid("843a52eb-b548-46c9-b426-4b4b40309b76")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(2255, 472)
        DockAreaPane5.Size = New System.Drawing.Size(257, 234)
        DockAreaPane6.DockedBefore = New System.Guid("b47594ce-ff5f-4b6c-b86d-ae82ba4e904a")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(1649, 763)
        DockAreaPane6.Size = New System.Drawing.Size(308, 209)
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(1599, 616)
        DockAreaPane7.Size = New System.Drawing.Size(678, 270)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.ImmediateDock
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.DisplayAreaOverlap
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Office2007
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VisualStudio2005
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 710)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1092, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 710)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1092, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 710)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1092, 0)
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
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 342)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(1092, 368)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpAssignedNameOrNumber)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(295, 363)
        Me.DockableWindow4.TabIndex = 26
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpUnassigedNumber)
        Me.DockableWindow3.Location = New System.Drawing.Point(300, 5)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(792, 363)
        Me.DockableWindow3.TabIndex = 27
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpRelatedAccounts)
        Me.DockableWindow1.Location = New System.Drawing.Point(5, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(745, 342)
        Me.DockableWindow1.TabIndex = 28
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpCustomerCodeDetail)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(342, 342)
        Me.DockableWindow2.TabIndex = 29
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Right
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(342, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(750, 342)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(342, 342)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(320, 224)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(257, 234)
        Me.WindowDockingArea5.TabIndex = 26
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(503, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(308, 209)
        Me.WindowDockingArea6.TabIndex = 27
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(0, 256)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(678, 270)
        Me.WindowDockingArea7.TabIndex = 28
        '
        'UltraStatusBar1
        '
        Me.UltraStatusBar1.Location = New System.Drawing.Point(2, 319)
        Me.UltraStatusBar1.Name = "UltraStatusBar1"
        Me.UltraStatusBar1.PanelsVisible = False
        Me.UltraStatusBar1.Size = New System.Drawing.Size(788, 23)
        Me.UltraStatusBar1.TabIndex = 32
        Me.UltraStatusBar1.Text = "(Double-click an Unassigned Number row to add to Related Numbers)"
        Me.UltraStatusBar1.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'FrmCustomerCodeDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1092, 733)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmCustomerCodeDetail"
        Me.Text = "FrmCustomerCodeDetail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpAssignedNameOrNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAssignedNameOrNumber.ResumeLayout(False)
        CType(Me.grpUnassigedNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUnassigedNumber.ResumeLayout(False)
        CType(Me.grpRelatedAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRelatedAccounts.ResumeLayout(False)
        CType(Me.grpCustomerCodeDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCustomerCodeDetail.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpAssignedNameOrNumber As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpUnassigedNumber As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpCustomerCodeDetail As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents amcCustomerCodeDetail As CAIRS.AddModifyDisplayControl
    Friend WithEvents grpRelatedAccounts As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdAssignedNameOrNumber As CAIRS.GridControl
    Friend WithEvents grdUnassignedNumber As CAIRS.GridControl
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents srchAvailable As CAIRS.GridSearchControl
    Friend WithEvents AccountManagementControl1 As AccountManagementControl
    Friend WithEvents UltraStatusBar1 As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
End Class
