<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillingReportCustomSetupDetail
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
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("a8588d6e-8fa4-4382-86c5-c1157e3f44e6"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("710023b9-2297-4375-915b-b994d2bc4996"), New System.Guid("27526e8b-4bbd-42bf-8889-e7ab4abd865b"), 0, New System.Guid("a8588d6e-8fa4-4382-86c5-c1157e3f44e6"), 0)
        Dim DockableControlPane8 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("25b4b351-799a-4bbe-8750-835f664ea249"), New System.Guid("a2992685-17e5-495c-8493-df32c7c43273"), 0, New System.Guid("a8588d6e-8fa4-4382-86c5-c1157e3f44e6"), 1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("10ed80fb-52f4-40e0-a31b-389b535f6e38"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("ff77a64e-8069-469b-bcec-454409aa05d4"), New System.Guid("2f2e4907-ebf9-4486-9db3-3dc0e811b77e"), 0, New System.Guid("10ed80fb-52f4-40e0-a31b-389b535f6e38"), 0)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("6af83b19-850f-47eb-96cf-d2297499e338"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("133337cb-1c75-4a71-a2e3-cc7046c557d2"), New System.Guid("a1bb8796-f894-478d-af78-4c1ec48a2826"), 0, New System.Guid("6af83b19-850f-47eb-96cf-d2297499e338"), 1)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("af7d8e05-e64b-4521-b918-c25140e53147"), New System.Guid("3009476b-1d81-4dc8-bbb5-f489c8c703bc"), 0, New System.Guid("6af83b19-850f-47eb-96cf-d2297499e338"), 2)
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("a1bb8796-f894-478d-af78-4c1ec48a2826"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("3009476b-1d81-4dc8-bbb5-f489c8c703bc"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("2f2e4907-ebf9-4486-9db3-3dc0e811b77e"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("a2992685-17e5-495c-8493-df32c7c43273"))
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("27526e8b-4bbd-42bf-8889-e7ab4abd865b"))
        Me.utxtTextElement = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.amcConfig = New CAIRS.AddModifyDisplayControl()
        Me.PdfViewerControl1 = New CAIRS.PDFViewerControl()
        Me.grdHeader = New CAIRS.GridControl()
        Me.grdBody = New CAIRS.GridControl()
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
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea10 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.utxtTextElement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.WindowDockingArea6.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.WindowDockingArea4.SuspendLayout()
        Me.WindowDockingArea5.SuspendLayout()
        Me.SuspendLayout()
        '
        'utxtTextElement
        '
        Me.utxtTextElement.Location = New System.Drawing.Point(0, 19)
        Me.utxtTextElement.Multiline = True
        Me.utxtTextElement.Name = "utxtTextElement"
        Me.utxtTextElement.Size = New System.Drawing.Size(504, 587)
        Me.utxtTextElement.TabIndex = 38
        '
        'amcConfig
        '
        Me.amcConfig.BackColor = System.Drawing.Color.White
        Me.amcConfig.BannerImage = Nothing
        Me.amcConfig.BannerLabelText = Nothing
        Me.amcConfig.BannerVisible = False
        Me.amcConfig.Caption = Nothing
        Me.amcConfig.DefaultCustomDisplayDataset = Nothing
        Me.amcConfig.DontRetrieveDropDown = Nothing
        Me.amcConfig.IsValidateParticularFields = False
        Me.amcConfig.Location = New System.Drawing.Point(0, 19)
        Me.amcConfig.LstLimitFieldVisibility = Nothing
        Me.amcConfig.ModelState = Nothing
        Me.amcConfig.Name = "amcConfig"
        Me.amcConfig.ShowBannerCaption = False
        Me.amcConfig.ShowCaption = False
        Me.amcConfig.ShowCardView = True
        Me.amcConfig.ShowImageSelectorOnByteField = True
        Me.amcConfig.Size = New System.Drawing.Size(706, 93)
        Me.amcConfig.SuspendDisplayCustomizationChangeSaving = False
        Me.amcConfig.TabIndex = 21
        '
        'PdfViewerControl1
        '
        Me.PdfViewerControl1.Location = New System.Drawing.Point(0, 19)
        Me.PdfViewerControl1.Name = "PdfViewerControl1"
        Me.PdfViewerControl1.Size = New System.Drawing.Size(504, 564)
        Me.PdfViewerControl1.TabIndex = 24
        Me.PdfViewerControl1.TemporaryPDFFileNamePrefix = "CAIRS_DOT_NET_ALT_BILL_SETUP"
        '
        'grdHeader
        '
        Me.grdHeader.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdHeader.Location = New System.Drawing.Point(0, 19)
        Me.grdHeader.Name = "grdHeader"
        Me.grdHeader.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdHeader.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdHeader.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdHeader.Size = New System.Drawing.Size(706, 108)
        Me.grdHeader.TabIndex = 22
        '
        'grdBody
        '
        Me.grdBody.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdBody.Location = New System.Drawing.Point(0, 19)
        Me.grdBody.Name = "grdBody"
        Me.grdBody.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdBody.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdBody.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdBody.Size = New System.Drawing.Size(706, 340)
        Me.grdBody.TabIndex = 23
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.StandardSpeedPlus5
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Office2007
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane2.DockedBefore = New System.Guid("10ed80fb-52f4-40e0-a31b-389b535f6e38")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1120, 429)
        DockableControlPane2.Control = Me.PdfViewerControl1
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(440, 60, 131, 252)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Report Preview"
        DockableControlPane8.Control = Me.utxtTextElement
        DockableControlPane8.OriginalControlBounds = New System.Drawing.Rectangle(301, 221, 454, 250)
        DockableControlPane8.Size = New System.Drawing.Size(100, 100)
        DockableControlPane8.Text = "Text Editor"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableControlPane8})
        DockAreaPane2.Size = New System.Drawing.Size(504, 608)
        DockAreaPane3.DockedBefore = New System.Guid("6af83b19-850f-47eb-96cf-d2297499e338")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(409, 149)
        DockableControlPane3.Control = Me.amcConfig
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(80, 54, 284, 138)
        DockableControlPane3.Size = New System.Drawing.Size(100, 6)
        DockableControlPane3.Text = "Report General Settings"
        DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3})
        DockAreaPane3.Size = New System.Drawing.Size(706, 112)
        DockAreaPane4.DockedBefore = New System.Guid("a1bb8796-f894-478d-af78-4c1ec48a2826")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(347, 153)
        DockableControlPane4.Control = Me.grdHeader
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(98, 224, 300, 70)
        DockableControlPane4.Size = New System.Drawing.Size(100, 6)
        DockableControlPane4.Text = "Report Header Rows"
        DockableControlPane5.Control = Me.grdBody
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(89, 300, 300, 70)
        DockableControlPane5.Size = New System.Drawing.Size(100, 17)
        DockableControlPane5.Text = "Report Body Sections"
        DockAreaPane4.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4, DockableControlPane5})
        DockAreaPane4.SelectedTabIndex = 1
        DockAreaPane4.Size = New System.Drawing.Size(706, 491)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(681, 308)
        DockAreaPane1.DockedBefore = New System.Guid("3009476b-1d81-4dc8-bbb5-f489c8c703bc")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(165, 287)
        DockAreaPane1.Size = New System.Drawing.Size(490, 146)
        DockAreaPane1.UnfilledSize = New System.Drawing.Size(681, 308)
        DockAreaPane5.DockedBefore = New System.Guid("2f2e4907-ebf9-4486-9db3-3dc0e811b77e")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(257, 647)
        DockAreaPane5.Size = New System.Drawing.Size(521, 136)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(681, 308)
        DockAreaPane6.DockedBefore = New System.Guid("a2992685-17e5-495c-8493-df32c7c43273")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(409, 149)
        DockAreaPane6.Size = New System.Drawing.Size(354, 180)
        DockAreaPane6.UnfilledSize = New System.Drawing.Size(681, 308)
        DockAreaPane7.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane7.DockedBefore = New System.Guid("27526e8b-4bbd-42bf-8889-e7ab4abd865b")
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(1120, 429)
        DockAreaPane7.Size = New System.Drawing.Size(504, 418)
        DockAreaPane8.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(793, 459)
        DockAreaPane8.Size = New System.Drawing.Size(504, 491)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane1, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredWindowWithIndicators
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.ShowCloseButton = False
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Office2007Ribbon
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 608)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 25
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1215, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 608)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 26
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1215, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 27
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 608)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1215, 0)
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
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.utxtTextElement)
        Me.DockableWindow1.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(504, 608)
        Me.DockableWindow1.TabIndex = 31
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.amcConfig)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(706, 112)
        Me.DockableWindow2.TabIndex = 32
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.PdfViewerControl1)
        Me.DockableWindow3.Location = New System.Drawing.Point(5, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(504, 585)
        Me.DockableWindow3.TabIndex = 30
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grdHeader)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(706, 127)
        Me.DockableWindow4.TabIndex = 33
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Right
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(706, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(509, 608)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grdBody)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 132)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(706, 359)
        Me.DockableWindow5.TabIndex = 34
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(706, 117)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 117)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(706, 491)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(490, 146)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(521, 136)
        Me.WindowDockingArea3.TabIndex = 30
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(354, 180)
        Me.WindowDockingArea9.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(706, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(504, 418)
        Me.WindowDockingArea1.TabIndex = 31
        '
        'WindowDockingArea10
        '
        Me.WindowDockingArea10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea10.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea10.Name = "WindowDockingArea10"
        Me.WindowDockingArea10.Owner = Me.UltraDockManager1
        Me.WindowDockingArea10.Size = New System.Drawing.Size(504, 491)
        Me.WindowDockingArea10.TabIndex = 0
        '
        'FrmBillingReportCustomSetupDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1215, 631)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea5)
        Me.Controls.Add(Me.WindowDockingArea4)
        Me.Controls.Add(Me.WindowDockingArea6)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmBillingReportCustomSetupDetail"
        Me.Text = "FrmBillingReportCustomSetupDetail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea6, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea4, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea5, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.utxtTextElement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow1.PerformLayout()
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.WindowDockingArea6.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.WindowDockingArea4.ResumeLayout(False)
        Me.WindowDockingArea5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents amcConfig As CAIRS.AddModifyDisplayControl
    Friend WithEvents grdHeader As CAIRS.GridControl
    Friend WithEvents grdBody As CAIRS.GridControl
    Friend WithEvents PdfViewerControl1 As CAIRS.PDFViewerControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents utxtTextElement As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea10 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents m_ugrdHeader As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents m_ugrdBody As Infragistics.Win.UltraWinGrid.UltraGrid
End Class
