<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConnectionGroupDetailsWithPathList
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("8c016622-3816-495e-9284-35581d380162"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("7a60a210-c3dc-4b4a-9a6f-d40e3a698889"), New System.Guid("93165540-e862-4ca3-b7c6-ca7ce62756f1"), 0, New System.Guid("8c016622-3816-495e-9284-35581d380162"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("e768504d-5ddc-4b7c-9e0a-07515e379a84"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("cf5d2d15-730b-4da4-9fed-5e866780619f"), New System.Guid("9cacabb1-cebd-41d1-ab8c-4f6bb0539f73"), 0, New System.Guid("e768504d-5ddc-4b7c-9e0a-07515e379a84"), -1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("b530f084-5f3f-48ed-b2e9-01c3aa7e2d17"), New System.Guid("951c386a-3f51-48f7-9e73-2f73de8bcb07"), -1, New System.Guid("e768504d-5ddc-4b7c-9e0a-07515e379a84"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("9cacabb1-cebd-41d1-ab8c-4f6bb0539f73"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("93165540-e862-4ca3-b7c6-ca7ce62756f1"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("951c386a-3f51-48f7-9e73-2f73de8bcb07"))
        Me.grpConnectionDetail = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcSubFormDerived = New CAIRS.AddModifyDisplayControl()
        Me.grpPathList = New Infragistics.Win.Misc.UltraGroupBox()
        Me.GridControl1 = New CAIRS.GridControl()
        Me.GridSearchControl1 = New CAIRS.GridSearchControl()
        Me.grpConnectionSequence = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdConnectionSequence = New CAIRS.GridControl()
        Me.srchConnectionSequence = New CAIRS.GridSearchControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpConnectionDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConnectionDetail.SuspendLayout()
        CType(Me.grpPathList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPathList.SuspendLayout()
        CType(Me.grpConnectionSequence, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConnectionSequence.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea4.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpConnectionDetail
        '
        Me.grpConnectionDetail.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoft
        Me.grpConnectionDetail.Controls.Add(Me.amcSubFormDerived)
        Me.grpConnectionDetail.Location = New System.Drawing.Point(0, 18)
        Me.grpConnectionDetail.Name = "grpConnectionDetail"
        Me.grpConnectionDetail.Size = New System.Drawing.Size(359, 672)
        Me.grpConnectionDetail.TabIndex = 22
        Me.grpConnectionDetail.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'amcSubFormDerived
        '
        Me.amcSubFormDerived.BackColor = System.Drawing.Color.Silver
        Me.amcSubFormDerived.BannerImage = Nothing
        Me.amcSubFormDerived.BannerLabelText = Nothing
        Me.amcSubFormDerived.BannerVisible = False
        Me.amcSubFormDerived.Caption = Nothing
        Me.amcSubFormDerived.DefaultCustomDisplayDataset = Nothing
        Me.amcSubFormDerived.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcSubFormDerived.DontRetrieveDropDown = Nothing
        Me.amcSubFormDerived.IsValidateParticularFields = False
        Me.amcSubFormDerived.Location = New System.Drawing.Point(2, 3)
        Me.amcSubFormDerived.LstLimitFieldVisibility = Nothing
        Me.amcSubFormDerived.MetaEditManager = Nothing
        Me.amcSubFormDerived.ModelState = Nothing
        Me.amcSubFormDerived.Name = "amcSubFormDerived"
        Me.amcSubFormDerived.ShowBannerCaption = False
        Me.amcSubFormDerived.ShowCaption = True
        Me.amcSubFormDerived.ShowCardView = True
        Me.amcSubFormDerived.ShowImageSelectorOnByteField = True
        Me.amcSubFormDerived.Size = New System.Drawing.Size(355, 667)
        Me.amcSubFormDerived.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSubFormDerived.TabIndex = 13
        '
        'grpPathList
        '
        Me.grpPathList.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoft
        Me.grpPathList.Controls.Add(Me.GridControl1)
        Me.grpPathList.Controls.Add(Me.GridSearchControl1)
        Me.grpPathList.Location = New System.Drawing.Point(0, 18)
        Me.grpPathList.Name = "grpPathList"
        Me.grpPathList.Size = New System.Drawing.Size(845, 345)
        Me.grpPathList.TabIndex = 21
        Me.grpPathList.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'GridControl1
        '
        Me.GridControl1.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(2, 38)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.GridControl1.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.GridControl1.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.GridControl1.Size = New System.Drawing.Size(841, 305)
        Me.GridControl1.TabIndex = 11
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.BackColor = System.Drawing.SystemColors.Control
        Me.GridSearchControl1.BannerImage = Nothing
        Me.GridSearchControl1.BannerLabelText = "Connection Paths"
        Me.GridSearchControl1.CustomLinkText = "Next"
        Me.GridSearchControl1.CustomLinkVisible = False
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.Location = New System.Drawing.Point(2, 3)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.Size = New System.Drawing.Size(841, 35)
        Me.GridSearchControl1.TabIndex = 12
        '
        'grpConnectionSequence
        '
        Me.grpConnectionSequence.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoft
        Me.grpConnectionSequence.Controls.Add(Me.grdConnectionSequence)
        Me.grpConnectionSequence.Controls.Add(Me.srchConnectionSequence)
        Me.grpConnectionSequence.Location = New System.Drawing.Point(0, 18)
        Me.grpConnectionSequence.Name = "grpConnectionSequence"
        Me.grpConnectionSequence.Size = New System.Drawing.Size(845, 304)
        Me.grpConnectionSequence.TabIndex = 31
        Me.grpConnectionSequence.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdConnectionSequence
        '
        Me.grdConnectionSequence.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdConnectionSequence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdConnectionSequence.Location = New System.Drawing.Point(2, 38)
        Me.grdConnectionSequence.Name = "grdConnectionSequence"
        Me.grdConnectionSequence.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdConnectionSequence.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdConnectionSequence.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdConnectionSequence.Size = New System.Drawing.Size(841, 264)
        Me.grdConnectionSequence.TabIndex = 11
        '
        'srchConnectionSequence
        '
        Me.srchConnectionSequence.BackColor = System.Drawing.SystemColors.Control
        Me.srchConnectionSequence.BannerImage = Nothing
        Me.srchConnectionSequence.BannerLabelText = "Location"
        Me.srchConnectionSequence.CustomLinkText = "Next"
        Me.srchConnectionSequence.CustomLinkVisible = False
        Me.srchConnectionSequence.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchConnectionSequence.InitialSearchText = "Search"
        Me.srchConnectionSequence.Location = New System.Drawing.Point(2, 3)
        Me.srchConnectionSequence.Name = "srchConnectionSequence"
        Me.srchConnectionSequence.Size = New System.Drawing.Size(841, 35)
        Me.srchConnectionSequence.TabIndex = 12
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.UltraFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Dynamic
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("e768504d-5ddc-4b7c-9e0a-07515e379a84")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1546, 398)
        DockableControlPane1.Control = Me.grpConnectionDetail
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(146, 145, 380, 230)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "Connection Group Detail"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane1.Size = New System.Drawing.Size(359, 690)
        DockAreaPane2.DockedBefore = New System.Guid("9cacabb1-cebd-41d1-ab8c-4f6bb0539f73")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2128, 365)
        DockableControlPane2.Control = Me.grpPathList
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 661, 230)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Path List"
        DockableControlPane3.Control = Me.grpConnectionSequence
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(84, 156, 904, 490)
        DockableControlPane3.Size = New System.Drawing.Size(100, 89)
        DockableControlPane3.Text = "Connection Group Location"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableControlPane3})
        DockAreaPane2.SelectedTabIndex = 1
        DockAreaPane2.Size = New System.Drawing.Size(845, 690)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(341, 592)
        DockAreaPane3.DockedBefore = New System.Guid("93165540-e862-4ca3-b7c6-ca7ce62756f1")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(2128, 365)
        DockAreaPane3.Size = New System.Drawing.Size(837, 350)
        DockAreaPane4.DockedBefore = New System.Guid("951c386a-3f51-48f7-9e73-2f73de8bcb07")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1546, 398)
        DockAreaPane4.Size = New System.Drawing.Size(390, 335)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(336, 498)
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(2204, 475)
        DockAreaPane5.Size = New System.Drawing.Size(647, 303)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.BehindControl
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.SplitAsWide
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.SquareWithFullFocusRect
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VS2005
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 498)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(673, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 498)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 24
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(673, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 25
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 498)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(673, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 26
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 27
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpConnectionDetail)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(359, 690)
        Me.DockableWindow1.TabIndex = 30
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(364, 690)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpPathList)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(845, 363)
        Me.DockableWindow2.TabIndex = 31
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(364, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(845, 690)
        Me.WindowDockingArea4.TabIndex = 29
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpConnectionSequence)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 368)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(845, 322)
        Me.DockableWindow3.TabIndex = 32
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(837, 350)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(390, 335)
        Me.WindowDockingArea1.TabIndex = 30
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(647, 303)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'FrmConnectionGroupDetailsWithPathList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1209, 713)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea4)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Name = "FrmConnectionGroupDetailsWithPathList"
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea4, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpConnectionDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConnectionDetail.ResumeLayout(False)
        CType(Me.grpPathList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPathList.ResumeLayout(False)
        CType(Me.grpConnectionSequence, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConnectionSequence.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea4.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridControl1 As CAIRS.GridControl
    Friend WithEvents GridSearchControl1 As CAIRS.GridSearchControl
    Friend WithEvents amcSubFormDerived As CAIRS.AddModifyDisplayControl
    Friend WithEvents grpPathList As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpConnectionDetail As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpConnectionSequence As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdConnectionSequence As CAIRS.GridControl
    Friend WithEvents srchConnectionSequence As CAIRS.GridSearchControl
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
