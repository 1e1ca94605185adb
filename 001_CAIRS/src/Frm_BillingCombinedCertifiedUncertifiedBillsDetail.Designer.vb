<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_BillingCombinedCertifiedUncertifiedBillsDetail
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
        Dim _FrmGenericEditDetailsDockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("a23679c3-feca-4837-8943-f8c17ab076b6"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("d692e2aa-7c24-4de4-bcd6-62f5bb528ce2"), New System.Guid("42c5bf44-3179-482c-bd84-9912193cb23d"), 0, New System.Guid("a23679c3-feca-4837-8943-f8c17ab076b6"), 0)
        Dim _FrmGenericEditDetailsDockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("45fa3429-21e0-4520-b7d4-93e1f35c62e2"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("d08db54c-647f-4a25-a908-dca89dd9345b"), New System.Guid("cf025fd3-2b6d-4b97-a8be-f88c58e0b01a"), -1, New System.Guid("45fa3429-21e0-4520-b7d4-93e1f35c62e2"), 0)
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("c8e86ecd-b7e5-4167-b06e-1b0f10060a54"), New System.Guid("8830fb58-7a3a-471a-b4d8-e8f78e290a91"), -1, New System.Guid("45fa3429-21e0-4520-b7d4-93e1f35c62e2"), 1)
        Dim _FrmGenericEditDetailsDockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("cf025fd3-2b6d-4b97-a8be-f88c58e0b01a"))
        Dim _FrmGenericEditDetailsDockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("42c5bf44-3179-482c-bd84-9912193cb23d"))
        Dim _FrmGenericEditDetailsDockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("8830fb58-7a3a-471a-b4d8-e8f78e290a91"))
        Me.amcSubFormDerived = New CAIRS.AddModifyDisplayControl()
        Me.grpCertifiedBills = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdCertifiedBills = New CAIRS.GridControl()
        Me.srchCertifiedBills = New CAIRS.GridSearchControl()
        Me.grpUncertifiedBills = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdUncertifiedBills = New CAIRS.GridControl()
        Me.srchUncertifiedBills = New CAIRS.GridSearchControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpCertifiedBills, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCertifiedBills.SuspendLayout()
        CType(Me.grpUncertifiedBills, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUncertifiedBills.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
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
        Me.amcSubFormDerived.Size = New System.Drawing.Size(891, 81)
        Me.amcSubFormDerived.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSubFormDerived.TabIndex = 13
        '
        'grpCertifiedBills
        '
        Me.grpCertifiedBills.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoft
        Me.grpCertifiedBills.Controls.Add(Me.grdCertifiedBills)
        Me.grpCertifiedBills.Controls.Add(Me.srchCertifiedBills)
        Me.grpCertifiedBills.Location = New System.Drawing.Point(0, 19)
        Me.grpCertifiedBills.Name = "grpCertifiedBills"
        Me.grpCertifiedBills.Size = New System.Drawing.Size(446, 508)
        Me.grpCertifiedBills.TabIndex = 26
        Me.grpCertifiedBills.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdCertifiedBills
        '
        Me.grdCertifiedBills.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCertifiedBills.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCertifiedBills.Location = New System.Drawing.Point(2, 38)
        Me.grdCertifiedBills.Name = "grdCertifiedBills"
        Me.grdCertifiedBills.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdCertifiedBills.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdCertifiedBills.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCertifiedBills.Size = New System.Drawing.Size(442, 468)
        Me.grdCertifiedBills.TabIndex = 11
        '
        'srchCertifiedBills
        '
        Me.srchCertifiedBills.BackColor = System.Drawing.SystemColors.Control
        Me.srchCertifiedBills.BannerImage = Global.CAIRS.My.Resources.Images.Billing_24
        Me.srchCertifiedBills.BannerLabelText = "Certified Bills"
        Me.srchCertifiedBills.CustomLinkText = "Next"
        Me.srchCertifiedBills.CustomLinkVisible = False
        Me.srchCertifiedBills.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchCertifiedBills.InitialSearchText = "Search"
        Me.srchCertifiedBills.Location = New System.Drawing.Point(2, 3)
        Me.srchCertifiedBills.Name = "srchCertifiedBills"
        Me.srchCertifiedBills.Size = New System.Drawing.Size(442, 35)
        Me.srchCertifiedBills.TabIndex = 12
        '
        'grpUncertifiedBills
        '
        Me.grpUncertifiedBills.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoft
        Me.grpUncertifiedBills.Controls.Add(Me.grdUncertifiedBills)
        Me.grpUncertifiedBills.Controls.Add(Me.srchUncertifiedBills)
        Me.grpUncertifiedBills.Location = New System.Drawing.Point(0, 19)
        Me.grpUncertifiedBills.Name = "grpUncertifiedBills"
        Me.grpUncertifiedBills.Size = New System.Drawing.Size(440, 508)
        Me.grpUncertifiedBills.TabIndex = 27
        Me.grpUncertifiedBills.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdUncertifiedBills
        '
        Me.grdUncertifiedBills.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdUncertifiedBills.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdUncertifiedBills.Location = New System.Drawing.Point(2, 38)
        Me.grdUncertifiedBills.Name = "grdUncertifiedBills"
        Me.grdUncertifiedBills.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdUncertifiedBills.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdUncertifiedBills.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdUncertifiedBills.Size = New System.Drawing.Size(436, 468)
        Me.grdUncertifiedBills.TabIndex = 11
        '
        'srchUncertifiedBills
        '
        Me.srchUncertifiedBills.BackColor = System.Drawing.SystemColors.Control
        Me.srchUncertifiedBills.BannerImage = Global.CAIRS.My.Resources.Images.Billing_24
        Me.srchUncertifiedBills.BannerLabelText = "Uncertified Bills"
        Me.srchUncertifiedBills.CustomLinkText = "Next"
        Me.srchUncertifiedBills.CustomLinkVisible = False
        Me.srchUncertifiedBills.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchUncertifiedBills.InitialSearchText = "Search"
        Me.srchUncertifiedBills.Location = New System.Drawing.Point(2, 3)
        Me.srchUncertifiedBills.Name = "srchUncertifiedBills"
        Me.srchUncertifiedBills.Size = New System.Drawing.Size(436, 35)
        Me.srchUncertifiedBills.TabIndex = 12
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Faster
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.ShowActionButtons
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        _FrmGenericEditDetailsDockAreaPane1.DockedBefore = New System.Guid("45fa3429-21e0-4520-b7d4-93e1f35c62e2")
        _FrmGenericEditDetailsDockAreaPane1.FloatingLocation = New System.Drawing.Point(446, 211)
        DockableControlPane2.Control = Me.amcSubFormDerived
        DockableControlPane2.FlyoutSize = New System.Drawing.Size(-1, 549)
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(79, 56, 822, 165)
        DockableControlPane2.Size = New System.Drawing.Size(100, 33)
        DockableControlPane2.Text = "Billing Period Information"
        _FrmGenericEditDetailsDockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2})
        _FrmGenericEditDetailsDockAreaPane1.Size = New System.Drawing.Size(891, 100)
        _FrmGenericEditDetailsDockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        _FrmGenericEditDetailsDockAreaPane2.DockedBefore = New System.Guid("cf025fd3-2b6d-4b97-a8be-f88c58e0b01a")
        _FrmGenericEditDetailsDockAreaPane2.FloatingLocation = New System.Drawing.Point(1536, 154)
        DockableControlPane4.Control = Me.grpCertifiedBills
        DockableControlPane4.FlyoutSize = New System.Drawing.Size(-1, 549)
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(275, 192, 522, 286)
        DockableControlPane4.Size = New System.Drawing.Size(107, 32)
        DockableControlPane4.Text = "Certified Bills"
        DockableControlPane6.Control = Me.grpUncertifiedBills
        DockableControlPane6.FlyoutSize = New System.Drawing.Size(-1, 549)
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(131, 122, 561, 279)
        DockableControlPane6.Size = New System.Drawing.Size(106, 98)
        DockableControlPane6.Text = "Uncertified Bills"
        _FrmGenericEditDetailsDockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4, DockableControlPane6})
        _FrmGenericEditDetailsDockAreaPane2.SelectedTabIndex = 1
        _FrmGenericEditDetailsDockAreaPane2.Size = New System.Drawing.Size(891, 527)
        _FrmGenericEditDetailsDockAreaPane2.UnfilledSize = New System.Drawing.Size(992, 245)
        _FrmGenericEditDetailsDockAreaPane3.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        _FrmGenericEditDetailsDockAreaPane3.DockedBefore = New System.Guid("42c5bf44-3179-482c-bd84-9912193cb23d")
        _FrmGenericEditDetailsDockAreaPane3.FloatingLocation = New System.Drawing.Point(282, 404)
        _FrmGenericEditDetailsDockAreaPane3.Size = New System.Drawing.Size(561, 295)
        _FrmGenericEditDetailsDockAreaPane4.DockedBefore = New System.Guid("8830fb58-7a3a-471a-b4d8-e8f78e290a91")
        _FrmGenericEditDetailsDockAreaPane4.FloatingLocation = New System.Drawing.Point(446, 211)
        _FrmGenericEditDetailsDockAreaPane4.Size = New System.Drawing.Size(100, 100)
        _FrmGenericEditDetailsDockAreaPane4.UnfilledSize = New System.Drawing.Size(992, 245)
        _FrmGenericEditDetailsDockAreaPane5.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        _FrmGenericEditDetailsDockAreaPane5.FloatingLocation = New System.Drawing.Point(354, 528)
        _FrmGenericEditDetailsDockAreaPane5.Size = New System.Drawing.Size(586, 262)
        _FrmGenericEditDetailsDockAreaPane5.UnfilledSize = New System.Drawing.Size(992, 245)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {_FrmGenericEditDetailsDockAreaPane1, _FrmGenericEditDetailsDockAreaPane2, _FrmGenericEditDetailsDockAreaPane3, _FrmGenericEditDetailsDockAreaPane4, _FrmGenericEditDetailsDockAreaPane5})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredWindow
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.OuterBorders
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio2005
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Window
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 632)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(891, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 632)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(891, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 632)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(891, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 24
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 24)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(992, 554)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 25
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.amcSubFormDerived)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(891, 100)
        Me.DockableWindow3.TabIndex = 28
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpCertifiedBills)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(446, 527)
        Me.DockableWindow2.TabIndex = 29
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpUncertifiedBills)
        Me.DockableWindow1.Location = New System.Drawing.Point(451, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(440, 527)
        Me.DockableWindow1.TabIndex = 30
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(891, 105)
        Me.WindowDockingArea2.TabIndex = 27
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 105)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(891, 527)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(561, 295)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea5.TabIndex = 28
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(586, 262)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'Frm_BillingCombinedCertifiedUncertifiedBillsDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(891, 655)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Frm_BillingCombinedCertifiedUncertifiedBillsDetail"
        Me.Text = "Bill Certification Details"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpCertifiedBills, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCertifiedBills.ResumeLayout(False)
        CType(Me.grpUncertifiedBills, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUncertifiedBills.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdCertifiedBills As CAIRS.GridControl
    Friend WithEvents srchCertifiedBills As CAIRS.GridSearchControl
    Friend WithEvents amcSubFormDerived As AddModifyDisplayControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpCertifiedBills As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents grpUncertifiedBills As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdUncertifiedBills As CAIRS.GridControl
    Friend WithEvents srchUncertifiedBills As CAIRS.GridSearchControl
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea

End Class
