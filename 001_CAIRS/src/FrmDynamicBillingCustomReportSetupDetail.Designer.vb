<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDynamicBillingCustomReportSetupDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("8f2e339c-f8cd-4350-b221-a59850657032"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("4db8dee2-36d2-49b4-aacd-16c2f0cd4fa5"), New System.Guid("813d27dc-cdf7-411d-81e9-60de3fcae75a"), 0, New System.Guid("8f2e339c-f8cd-4350-b221-a59850657032"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("7d7a0696-7ff2-48c3-90fa-beb8edd504b2"), New System.Guid("65dc4eca-1fe1-4535-8d77-23ae8758256a"), 0, New System.Guid("8f2e339c-f8cd-4350-b221-a59850657032"), 0)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("a76d61d2-18ec-494f-8643-eff591aa3de4"), New System.Guid("c07c174e-f4b6-42e6-81df-8dd3c10798a3"), -1, New System.Guid("8f2e339c-f8cd-4350-b221-a59850657032"), 2)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("050f4758-336b-4c17-8bfd-de4ae0e10368"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("e01b102d-50ed-4785-8856-6b0c083fb6bb"), New System.Guid("ce77fc1f-caa3-49ef-9408-81f240b9a24d"), 0, New System.Guid("050f4758-336b-4c17-8bfd-de4ae0e10368"), 0)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("1ed6490d-0511-43f6-9aab-c3b80784c1ae"), New System.Guid("3cb59d66-2e1c-4d40-b548-57ca7c70165f"), -1, New System.Guid("050f4758-336b-4c17-8bfd-de4ae0e10368"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("3cb59d66-2e1c-4d40-b548-57ca7c70165f"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("ce77fc1f-caa3-49ef-9408-81f240b9a24d"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("813d27dc-cdf7-411d-81e9-60de3fcae75a"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("65dc4eca-1fe1-4535-8d77-23ae8758256a"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("c07c174e-f4b6-42e6-81df-8dd3c10798a3"))
        Me.grpMain = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcMain = New CAIRS.AddModifyDisplayControl()
        Me.grpFileInfo = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdFileInfo = New CAIRS.GridControl()
        Me.grpSection = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdSection = New CAIRS.GridControl()
        Me.grpElement = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdElement = New CAIRS.GridControl()
        Me.stbSelectedReportSection = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.grpMaskInfo = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdMaskInfo = New CAIRS.GridControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMain.SuspendLayout()
        CType(Me.grpFileInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFileInfo.SuspendLayout()
        CType(Me.grpSection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSection.SuspendLayout()
        CType(Me.grpElement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpElement.SuspendLayout()
        CType(Me.grpMaskInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMaskInfo.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.WindowDockingArea8.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpMain
        '
        Me.grpMain.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2003
        Me.grpMain.Controls.Add(Me.amcMain)
        Me.grpMain.Location = New System.Drawing.Point(0, 19)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Size = New System.Drawing.Size(230, 151)
        Me.grpMain.TabIndex = 26
        Me.grpMain.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'amcMain
        '
        Me.amcMain.BackColor = System.Drawing.Color.White
        Me.amcMain.BannerImage = Nothing
        Me.amcMain.BannerLabelText = Nothing
        Me.amcMain.BannerVisible = False
        Me.amcMain.Caption = Nothing
        Me.amcMain.DefaultCustomDisplayDataset = Nothing
        Me.amcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcMain.DontRetrieveDropDown = Nothing
        Me.amcMain.IsValidateParticularFields = False
        Me.amcMain.Location = New System.Drawing.Point(2, 3)
        Me.amcMain.LstLimitFieldVisibility = Nothing
        Me.amcMain.ModelState = Nothing
        Me.amcMain.Name = "amcMain"
        Me.amcMain.ShowBannerCaption = False
        Me.amcMain.ShowCaption = False
        Me.amcMain.ShowCardView = True
        Me.amcMain.ShowImageSelectorOnByteField = True
        Me.amcMain.Size = New System.Drawing.Size(226, 146)
        Me.amcMain.SuspendDisplayCustomizationChangeSaving = False
        Me.amcMain.TabIndex = 0
        '
        'grpFileInfo
        '
        Me.grpFileInfo.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2003
        Me.grpFileInfo.Controls.Add(Me.grdFileInfo)
        Me.grpFileInfo.Location = New System.Drawing.Point(0, 19)
        Me.grpFileInfo.Name = "grpFileInfo"
        Me.grpFileInfo.Size = New System.Drawing.Size(505, 151)
        Me.grpFileInfo.TabIndex = 27
        Me.grpFileInfo.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdFileInfo
        '
        Me.grdFileInfo.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFileInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFileInfo.Location = New System.Drawing.Point(2, 3)
        Me.grdFileInfo.Name = "grdFileInfo"
        Me.grdFileInfo.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdFileInfo.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdFileInfo.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFileInfo.Size = New System.Drawing.Size(501, 146)
        Me.grdFileInfo.TabIndex = 0
        '
        'grpSection
        '
        Me.grpSection.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2003
        Me.grpSection.Controls.Add(Me.grdSection)
        Me.grpSection.Location = New System.Drawing.Point(0, 19)
        Me.grpSection.Name = "grpSection"
        Me.grpSection.Size = New System.Drawing.Size(307, 423)
        Me.grpSection.TabIndex = 28
        Me.grpSection.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdSection
        '
        Me.grdSection.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSection.Location = New System.Drawing.Point(2, 3)
        Me.grdSection.Name = "grdSection"
        Me.grdSection.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdSection.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdSection.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSection.Size = New System.Drawing.Size(303, 418)
        Me.grdSection.TabIndex = 1
        '
        'grpElement
        '
        Me.grpElement.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2003
        Me.grpElement.Controls.Add(Me.grdElement)
        Me.grpElement.Controls.Add(Me.stbSelectedReportSection)
        Me.grpElement.Location = New System.Drawing.Point(0, 19)
        Me.grpElement.Name = "grpElement"
        Me.grpElement.Size = New System.Drawing.Size(926, 423)
        Me.grpElement.TabIndex = 29
        Me.grpElement.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdElement
        '
        Me.grdElement.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdElement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdElement.Location = New System.Drawing.Point(2, 3)
        Me.grdElement.Name = "grdElement"
        Me.grdElement.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdElement.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdElement.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdElement.Size = New System.Drawing.Size(922, 395)
        Me.grdElement.TabIndex = 1
        '
        'stbSelectedReportSection
        '
        Me.stbSelectedReportSection.Location = New System.Drawing.Point(2, 398)
        Me.stbSelectedReportSection.Name = "stbSelectedReportSection"
        Me.stbSelectedReportSection.Size = New System.Drawing.Size(922, 23)
        Me.stbSelectedReportSection.TabIndex = 0
        Me.stbSelectedReportSection.Text = "Selected Report Section:"
        Me.stbSelectedReportSection.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'grpMaskInfo
        '
        Me.grpMaskInfo.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2003
        Me.grpMaskInfo.Controls.Add(Me.grdMaskInfo)
        Me.grpMaskInfo.Location = New System.Drawing.Point(0, 19)
        Me.grpMaskInfo.Name = "grpMaskInfo"
        Me.grpMaskInfo.Size = New System.Drawing.Size(493, 151)
        Me.grpMaskInfo.TabIndex = 26
        Me.grpMaskInfo.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdMaskInfo
        '
        Me.grdMaskInfo.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdMaskInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMaskInfo.Location = New System.Drawing.Point(2, 3)
        Me.grdMaskInfo.Name = "grdMaskInfo"
        Me.grdMaskInfo.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdMaskInfo.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdMaskInfo.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdMaskInfo.Size = New System.Drawing.Size(489, 146)
        Me.grdMaskInfo.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Slow
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.VisualStudio2005
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane1.DockedBefore = New System.Guid("050f4758-336b-4c17-8bfd-de4ae0e10368")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(2199, 143)
        DockableControlPane1.Control = Me.grpMain
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(56, 47, 323, 168)
        DockableControlPane1.Size = New System.Drawing.Size(40, 100)
        DockableControlPane1.Text = "Report Information"
        DockableControlPane2.Control = Me.grpFileInfo
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(446, 48, 563, 168)
        DockableControlPane2.Size = New System.Drawing.Size(88, 100)
        DockableControlPane2.Text = "File Name Elements"
        DockableControlPane3.Control = Me.grpMaskInfo
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 461, 279)
        DockableControlPane3.Size = New System.Drawing.Size(86, 100)
        DockableControlPane3.Text = "Mask Info"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2, DockableControlPane3})
        DockAreaPane1.SelectedTabIndex = 2
        DockAreaPane1.Size = New System.Drawing.Size(1238, 170)
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane2.DockedBefore = New System.Guid("3cb59d66-2e1c-4d40-b548-57ca7c70165f")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2226, 650)
        DockableControlPane4.Control = Me.grpSection
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(88, 299, 323, 168)
        DockableControlPane4.Size = New System.Drawing.Size(41, 100)
        DockableControlPane4.Text = "Report Sections"
        DockableControlPane5.Control = Me.grpElement
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(446, 265, 323, 168)
        DockableControlPane5.Size = New System.Drawing.Size(124, 100)
        DockableControlPane5.Text = "Selected Report Section Elements"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4, DockableControlPane5})
        DockAreaPane2.SelectedTabIndex = 1
        DockAreaPane2.Size = New System.Drawing.Size(1238, 442)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(1093, 151)
        DockAreaPane3.DockedBefore = New System.Guid("ce77fc1f-caa3-49ef-9408-81f240b9a24d")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(2216, 558)
        DockAreaPane3.Size = New System.Drawing.Size(341, 182)
        DockAreaPane4.DockedBefore = New System.Guid("813d27dc-cdf7-411d-81e9-60de3fcae75a")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(2226, 650)
        DockAreaPane4.Size = New System.Drawing.Size(218, 151)
        DockAreaPane5.DockedBefore = New System.Guid("65dc4eca-1fe1-4535-8d77-23ae8758256a")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(2073, 233)
        DockAreaPane5.Size = New System.Drawing.Size(245, 144)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(245, 574)
        DockAreaPane6.DockedBefore = New System.Guid("c07c174e-f4b6-42e6-81df-8dd3c10798a3")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(2199, 143)
        DockAreaPane6.Size = New System.Drawing.Size(362, 138)
        DockAreaPane6.UnfilledSize = New System.Drawing.Size(759, 642)
        DockAreaPane7.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(2420, 192)
        DockAreaPane7.Size = New System.Drawing.Size(471, 244)
        DockAreaPane7.UnfilledSize = New System.Drawing.Size(1093, 151)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.WindowsFormsTransparent
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Office2003
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 617)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1238, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 617)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1238, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 617)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1238, 0)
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
        Me.DockableWindow1.Controls.Add(Me.grpMain)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(230, 170)
        Me.DockableWindow1.TabIndex = 26
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpFileInfo)
        Me.DockableWindow2.Location = New System.Drawing.Point(235, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(505, 170)
        Me.DockableWindow2.TabIndex = 27
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(1238, 175)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpSection)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(307, 442)
        Me.DockableWindow3.TabIndex = 29
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpElement)
        Me.DockableWindow4.Location = New System.Drawing.Point(312, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(926, 442)
        Me.DockableWindow4.TabIndex = 30
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea8.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(0, 175)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(1238, 442)
        Me.WindowDockingArea8.TabIndex = 0
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpMaskInfo)
        Me.DockableWindow5.Location = New System.Drawing.Point(745, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(493, 170)
        Me.DockableWindow5.TabIndex = 28
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(341, 182)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(218, 151)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 175)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(245, 144)
        Me.WindowDockingArea4.TabIndex = 30
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(362, 138)
        Me.WindowDockingArea5.TabIndex = 31
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(471, 244)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'FrmDynamicBillingCustomReportSetupDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1238, 640)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea8)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmDynamicBillingCustomReportSetupDetail"
        Me.Text = "Dynamic Billing Custom Report Setup"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea8, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMain.ResumeLayout(False)
        CType(Me.grpFileInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFileInfo.ResumeLayout(False)
        CType(Me.grpSection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSection.ResumeLayout(False)
        CType(Me.grpElement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpElement.ResumeLayout(False)
        CType(Me.grpMaskInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMaskInfo.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.WindowDockingArea8.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpMain As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpFileInfo As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpElement As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpSection As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents stbSelectedReportSection As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents amcMain As CAIRS.AddModifyDisplayControl
    Friend WithEvents grdFileInfo As CAIRS.GridControl
    Friend WithEvents grdSection As CAIRS.GridControl
    Friend WithEvents grdElement As CAIRS.GridControl
    Friend WithEvents grpMaskInfo As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdMaskInfo As CAIRS.GridControl
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea

End Class
