<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmImportBillingFundedProgramDetail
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
        Me.components = New System.ComponentModel.Container
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("913636cd-6eaf-4fee-8863-f5c6d966c553"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f96800b2-a123-4ac1-9aef-fd3bdeb79d2e"), New System.Guid("16276338-c5b5-4802-8928-e0e05e87e464"), 0, New System.Guid("913636cd-6eaf-4fee-8863-f5c6d966c553"), 0)
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("2e4f2f2d-5260-4bb3-942d-78d0e5eb6c62"), New System.Guid("281e2cfc-41d6-458f-a247-875b7a9bf4ba"), -1, New System.Guid("913636cd-6eaf-4fee-8863-f5c6d966c553"), -1)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("21ffd253-02cd-4360-8795-7ad3e23b72ee"), New System.Guid("75c44732-89d0-4b30-81b7-be8d60254797"), 0, New System.Guid("2e4f2f2d-5260-4bb3-942d-78d0e5eb6c62"), 0)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("dc085a79-fbde-41e8-8559-70bd6302d09e"), New System.Guid("281e2cfc-41d6-458f-a247-875b7a9bf4ba"), -1, New System.Guid("2e4f2f2d-5260-4bb3-942d-78d0e5eb6c62"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("7003480c-6ec7-4633-9b72-e86c08c6ef3c"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("5199b4f1-421c-453c-aff0-836a34278900"), New System.Guid("fca72123-4e9f-4dfd-b126-ceb11bf1ad8a"), 0, New System.Guid("7003480c-6ec7-4633-9b72-e86c08c6ef3c"), 0)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("2532af90-79ba-4a41-a4cb-17d98e9f2092"), New System.Guid("7dfe2173-509e-41b3-a983-9c0083f86478"), -1, New System.Guid("7003480c-6ec7-4633-9b72-e86c08c6ef3c"), -1)
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("38184d90-c7eb-4a94-a71c-23d0559bd124"), New System.Guid("fed6bda8-8335-4c15-a3c4-a7ce7daef5e9"), -1, New System.Guid("7003480c-6ec7-4633-9b72-e86c08c6ef3c"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("fca72123-4e9f-4dfd-b126-ceb11bf1ad8a"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("75c44732-89d0-4b30-81b7-be8d60254797"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("16276338-c5b5-4802-8928-e0e05e87e464"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("7dfe2173-509e-41b3-a983-9c0083f86478"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("281e2cfc-41d6-458f-a247-875b7a9bf4ba"))
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("fed6bda8-8335-4c15-a3c4-a7ce7daef5e9"))
        Me.amcImport = New AddModifyDisplayControl()
        Me.grdColumnMapping = New GridControl()
        Me.grdMaskInfo = New GridControl()
        Me.grdPreview = New GridControl()
        Me.grdFormattedPreview = New GridControl()
        Me.grdPreviewMasked = New GridControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmImportBillingFundedProgramDetailAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.WindowDockingArea6.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.SuspendLayout()
        '
        'amcImport
        '
        Me.amcImport.BackColor = System.Drawing.Color.Silver
        Me.amcImport.BannerImage = Nothing
        Me.amcImport.BannerLabelText = Nothing
        Me.amcImport.BannerVisible = False
        Me.amcImport.Caption = Nothing
        Me.amcImport.DefaultCustomDisplayDataset = Nothing
        Me.amcImport.DontRetrieveDropDown = Nothing
        Me.amcImport.IsValidateParticularFields = False
        Me.amcImport.Location = New System.Drawing.Point(0, 19)
        Me.amcImport.LstLimitFieldVisibility = Nothing
        Me.amcImport.ModelState = Nothing
        Me.amcImport.Name = "amcImport"
        Me.amcImport.ShowBannerCaption = False
        Me.amcImport.ShowCaption = True
        Me.amcImport.ShowCardView = True
        Me.amcImport.ShowImageSelectorOnByteField = True
        Me.amcImport.Size = New System.Drawing.Size(322, 241)
        Me.amcImport.SuspendDisplayCustomizationChangeSaving = False
        Me.amcImport.TabIndex = 13
        '
        'grdColumnMapping
        '
        Me.grdColumnMapping.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdColumnMapping.Location = New System.Drawing.Point(0, 19)
        Me.grdColumnMapping.Name = "grdColumnMapping"
        Me.grdColumnMapping.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdColumnMapping.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdColumnMapping.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdColumnMapping.Size = New System.Drawing.Size(564, 216)
        Me.grdColumnMapping.TabIndex = 20
        '
        'grdMaskInfo
        '
        Me.grdMaskInfo.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdMaskInfo.AutoScroll = True
        Me.grdMaskInfo.Location = New System.Drawing.Point(0, 19)
        Me.grdMaskInfo.Name = "grdMaskInfo"
        Me.grdMaskInfo.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdMaskInfo.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdMaskInfo.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdMaskInfo.Size = New System.Drawing.Size(564, 216)
        Me.grdMaskInfo.TabIndex = 21
        '
        'grdPreview
        '
        Me.grdPreview.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPreview.Location = New System.Drawing.Point(0, 19)
        Me.grdPreview.Name = "grdPreview"
        Me.grdPreview.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdPreview.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdPreview.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPreview.Size = New System.Drawing.Size(891, 253)
        Me.grdPreview.TabIndex = 33
        '
        'grdFormattedPreview
        '
        Me.grdFormattedPreview.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFormattedPreview.Location = New System.Drawing.Point(0, 19)
        Me.grdFormattedPreview.Name = "grdFormattedPreview"
        Me.grdFormattedPreview.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdFormattedPreview.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdFormattedPreview.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFormattedPreview.Size = New System.Drawing.Size(891, 253)
        Me.grdFormattedPreview.TabIndex = 34
        '
        'grdPreviewMasked
        '
        Me.grdPreviewMasked.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPreviewMasked.Location = New System.Drawing.Point(0, 19)
        Me.grdPreviewMasked.Name = "grdPreviewMasked"
        Me.grdPreviewMasked.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdPreviewMasked.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdPreviewMasked.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPreviewMasked.Size = New System.Drawing.Size(891, 253)
        Me.grdPreviewMasked.TabIndex = 35
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = CType(10, Infragistics.Win.UltraWinDock.AnimationSpeed)
        Me.UltraDockManager1.CaptionStyle = CType(6, Infragistics.Win.UltraWinDock.CaptionStyle)
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane1.DockedBefore = New System.Guid("7003480c-6ec7-4633-9b72-e86c08c6ef3c")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(379, 160)
        DockableControlPane1.Control = Me.amcImport
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(12, 22, 432, 159)
        DockableControlPane1.Size = New System.Drawing.Size(57, 100)
        DockableControlPane1.Text = "Template Information"
        DockableGroupPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane2.Control = Me.grdColumnMapping
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(487, 33, 390, 234)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Column Mapping"
        DockableControlPane3.Control = Me.grdMaskInfo
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(250, 157, 390, 270)
        DockableControlPane3.Size = New System.Drawing.Size(100, 100)
        DockableControlPane3.Text = "Mask Info"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableControlPane3})
        DockableGroupPane1.Size = New System.Drawing.Size(100, 100)
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableGroupPane1})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(891, 260)
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane2.DockedBefore = New System.Guid("fca72123-4e9f-4dfd-b126-ceb11bf1ad8a")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(379, 637)
        DockableControlPane4.Control = Me.grdPreview
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(251, 269, 384, 270)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "Data Preview"
        DockableControlPane5.Control = Me.grdFormattedPreview
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(0, 153, 891, 278)
        DockableControlPane5.Size = New System.Drawing.Size(100, 100)
        DockableControlPane5.Text = "Data Preview (Formatted)"
        DockableControlPane5.TextTab = "Formatted"
        DockableControlPane6.Control = Me.grdPreviewMasked
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(253, 157, 384, 270)
        DockableControlPane6.Size = New System.Drawing.Size(100, 100)
        DockableControlPane6.Text = "Data Preview (Formatted with mask)"
        DockableControlPane6.TextTab = "Masked"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4, DockableControlPane5, DockableControlPane6})
        DockAreaPane2.Size = New System.Drawing.Size(891, 297)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(1007, 258)
        DockAreaPane3.DockedBefore = New System.Guid("75c44732-89d0-4b30-81b7-be8d60254797")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(379, 637)
        DockAreaPane3.Size = New System.Drawing.Size(625, 258)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(936, 278)
        DockAreaPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane4.DockedBefore = New System.Guid("16276338-c5b5-4802-8928-e0e05e87e464")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(379, 160)
        DockAreaPane4.Size = New System.Drawing.Size(389, 181)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(666, 605)
        DockAreaPane5.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane5.DockedBefore = New System.Guid("7dfe2173-509e-41b3-a983-9c0083f86478")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(459, 270)
        DockAreaPane5.Size = New System.Drawing.Size(383, 178)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(388, 573)
        DockAreaPane6.DockedBefore = New System.Guid("281e2cfc-41d6-458f-a247-875b7a9bf4ba")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(251, 544)
        DockAreaPane6.Size = New System.Drawing.Size(373, 100)
        DockAreaPane7.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane7.DockedBefore = New System.Guid("fed6bda8-8335-4c15-a3c4-a7ce7daef5e9")
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(3585, 101)
        DockAreaPane7.Size = New System.Drawing.Size(100, 100)
        DockAreaPane8.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(3222, 547)
        DockAreaPane8.Size = New System.Drawing.Size(100, 100)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredWindowWithIndicators
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = CType(1, Infragistics.Win.UltraWinDock.DockAreaLayoutStyle)
        Me.UltraDockManager1.UnpinnedTabStyle = CType(11, Infragistics.Win.UltraWinTabs.TabStyle)
        Me.UltraDockManager1.WindowStyle = CType(6, Infragistics.Win.UltraWinDock.WindowStyle)
        '
        '_FrmImportBillingFundedProgramDetailUnpinnedTabAreaLeft
        '
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaLeft.Name = "_FrmImportBillingFundedProgramDetailUnpinnedTabAreaLeft"
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 562)
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaLeft.TabIndex = 34
        '
        '_FrmImportBillingFundedProgramDetailUnpinnedTabAreaRight
        '
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaRight.Location = New System.Drawing.Point(891, 0)
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaRight.Name = "_FrmImportBillingFundedProgramDetailUnpinnedTabAreaRight"
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 562)
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaRight.TabIndex = 35
        '
        '_FrmImportBillingFundedProgramDetailUnpinnedTabAreaTop
        '
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaTop.Name = "_FrmImportBillingFundedProgramDetailUnpinnedTabAreaTop"
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaTop.Size = New System.Drawing.Size(891, 0)
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaTop.TabIndex = 36
        '
        '_FrmImportBillingFundedProgramDetailUnpinnedTabAreaBottom
        '
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 562)
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaBottom.Name = "_FrmImportBillingFundedProgramDetailUnpinnedTabAreaBottom"
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaBottom.Size = New System.Drawing.Size(891, 0)
        Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaBottom.TabIndex = 37
        '
        '_FrmImportBillingFundedProgramDetailAutoHideControl
        '
        Me._FrmImportBillingFundedProgramDetailAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmImportBillingFundedProgramDetailAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmImportBillingFundedProgramDetailAutoHideControl.Name = "_FrmImportBillingFundedProgramDetailAutoHideControl"
        Me._FrmImportBillingFundedProgramDetailAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmImportBillingFundedProgramDetailAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmImportBillingFundedProgramDetailAutoHideControl.TabIndex = 38
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.amcImport)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(322, 260)
        Me.DockableWindow1.TabIndex = 39
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grdColumnMapping)
        Me.DockableWindow2.Location = New System.Drawing.Point(327, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(564, 237)
        Me.DockableWindow2.TabIndex = 40
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grdMaskInfo)
        Me.DockableWindow3.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(564, 237)
        Me.DockableWindow3.TabIndex = 41
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(891, 265)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grdPreview)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(891, 274)
        Me.DockableWindow5.TabIndex = 42
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 265)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(891, 297)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grdFormattedPreview)
        Me.DockableWindow4.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(891, 274)
        Me.DockableWindow4.TabIndex = 43
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.grdPreviewMasked)
        Me.DockableWindow6.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(891, 274)
        Me.DockableWindow6.TabIndex = 44
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(625, 258)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 265)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(389, 181)
        Me.WindowDockingArea3.TabIndex = 47
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(383, 178)
        Me.WindowDockingArea2.TabIndex = 48
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(373, 100)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea8.TabIndex = 0
        '
        'FrmImportBillingFundedProgramDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(891, 585)
        Me.Controls.Add(Me._FrmImportBillingFundedProgramDetailAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me.WindowDockingArea6)
        Me.Controls.Add(Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmImportBillingFundedProgramDetail"
        Me.Text = "FrmImportBillingFundedProgramDetail"
        Me.Controls.SetChildIndex(Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmImportBillingFundedProgramDetailUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea6, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me._FrmImportBillingFundedProgramDetailAutoHideControl, 0)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.WindowDockingArea6.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents amcImport As AddModifyDisplayControl
    Private WithEvents grdColumnMapping As GridControl
    Private WithEvents grdPreview As GridControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmImportBillingFundedProgramDetailAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmImportBillingFundedProgramDetailUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmImportBillingFundedProgramDetailUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmImportBillingFundedProgramDetailUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmImportBillingFundedProgramDetailUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Private WithEvents grdFormattedPreview As GridControl
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Private WithEvents grdMaskInfo As GridControl
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Private WithEvents grdPreviewMasked As GridControl
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
