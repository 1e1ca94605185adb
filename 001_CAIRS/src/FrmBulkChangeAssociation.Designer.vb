<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBulkChangeAssociation
    Inherits CAIRS.CAIRSDetailsFormBase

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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("9de144d0-e1e9-4ff8-82ff-2a6c2770532b"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("72e58fa9-037a-4789-ae56-15cafc81f679"), New System.Guid("62df79d3-da5d-43b0-8740-f6cd882e0085"), 0, New System.Guid("9de144d0-e1e9-4ff8-82ff-2a6c2770532b"), 2)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("18f24c25-4b7d-45eb-9edd-ffca79df785f"))
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("1b3b926f-ec96-46a8-aa7e-b03d36da01e4"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("8eb09148-9c6c-48ec-beb0-64943473b651"), New System.Guid("18f24c25-4b7d-45eb-9edd-ffca79df785f"), 0, New System.Guid("1b3b926f-ec96-46a8-aa7e-b03d36da01e4"), 0)
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("9affd0cc-d49b-40ce-8f3a-f8f6c98c2ae8"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("1b3b926f-ec96-46a8-aa7e-b03d36da01e4"), -1)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("cd629789-6a7d-442f-be42-9410662c1a89"), New System.Guid("87a8d382-0774-43b7-9c9b-20c809cc2d46"), -1, New System.Guid("9affd0cc-d49b-40ce-8f3a-f8f6c98c2ae8"), 0)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("72e58fa9-037a-4789-ae56-15cafc81f678"), New System.Guid("9cf9420e-0b82-4591-a4ff-ddc6a1f6eb92"), -1, New System.Guid("9affd0cc-d49b-40ce-8f3a-f8f6c98c2ae8"), 0)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("87a8d382-0774-43b7-9c9b-20c809cc2d46"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("9cf9420e-0b82-4591-a4ff-ddc6a1f6eb92"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("62df79d3-da5d-43b0-8740-f6cd882e0085"))
        Me.wbInfo = New System.Windows.Forms.WebBrowser()
        Me.amcFind = New CAIRS.AddModifyDisplayControl()
        Me.amcExtSource = New CAIRS.AddModifyDisplayControl()
        Me.amcDefault = New CAIRS.AddModifyDisplayControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea5.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.WindowDockingArea4.SuspendLayout()
        Me.SuspendLayout()
        '
        'wbInfo
        '
        Me.wbInfo.Location = New System.Drawing.Point(0, 18)
        Me.wbInfo.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbInfo.Name = "wbInfo"
        Me.wbInfo.Size = New System.Drawing.Size(299, 369)
        Me.wbInfo.TabIndex = 35
        '
        'amcFind
        '
        Me.amcFind.BackColor = System.Drawing.Color.White
        Me.amcFind.BannerImage = Nothing
        Me.amcFind.BannerLabelText = Nothing
        Me.amcFind.BannerVisible = False
        Me.amcFind.Caption = Nothing
        Me.amcFind.DefaultCustomDisplayDataset = Nothing
        Me.amcFind.DontRetrieveDropDown = Nothing
        Me.amcFind.IsValidateParticularFields = False
        Me.amcFind.Location = New System.Drawing.Point(0, 18)
        Me.amcFind.LstLimitFieldVisibility = Nothing
        Me.amcFind.ModelState = Nothing
        Me.amcFind.Name = "amcFind"
        Me.amcFind.ShowBannerCaption = False
        Me.amcFind.ShowCaption = False
        Me.amcFind.ShowCardView = True
        Me.amcFind.ShowImageSelectorOnByteField = True
        Me.amcFind.Size = New System.Drawing.Size(291, 115)
        Me.amcFind.SuspendDisplayCustomizationChangeSaving = False
        Me.amcFind.TabIndex = 26
        '
        'amcExtSource
        '
        Me.amcExtSource.BackColor = System.Drawing.Color.White
        Me.amcExtSource.BannerImage = Nothing
        Me.amcExtSource.BannerLabelText = Nothing
        Me.amcExtSource.BannerVisible = False
        Me.amcExtSource.Caption = Nothing
        Me.amcExtSource.DefaultCustomDisplayDataset = Nothing
        Me.amcExtSource.DontRetrieveDropDown = Nothing
        Me.amcExtSource.IsValidateParticularFields = False
        Me.amcExtSource.Location = New System.Drawing.Point(0, 18)
        Me.amcExtSource.LstLimitFieldVisibility = Nothing
        Me.amcExtSource.ModelState = Nothing
        Me.amcExtSource.Name = "amcExtSource"
        Me.amcExtSource.ShowBannerCaption = False
        Me.amcExtSource.ShowCaption = False
        Me.amcExtSource.ShowCardView = True
        Me.amcExtSource.ShowImageSelectorOnByteField = True
        Me.amcExtSource.Size = New System.Drawing.Size(132, 231)
        Me.amcExtSource.SuspendDisplayCustomizationChangeSaving = False
        Me.amcExtSource.TabIndex = 32
        '
        'amcDefault
        '
        Me.amcDefault.BackColor = System.Drawing.Color.White
        Me.amcDefault.BannerImage = Nothing
        Me.amcDefault.BannerLabelText = Nothing
        Me.amcDefault.BannerVisible = False
        Me.amcDefault.Caption = Nothing
        Me.amcDefault.DefaultCustomDisplayDataset = Nothing
        Me.amcDefault.DontRetrieveDropDown = Nothing
        Me.amcDefault.IsValidateParticularFields = False
        Me.amcDefault.Location = New System.Drawing.Point(0, 18)
        Me.amcDefault.LstLimitFieldVisibility = Nothing
        Me.amcDefault.ModelState = Nothing
        Me.amcDefault.Name = "amcDefault"
        Me.amcDefault.ShowBannerCaption = False
        Me.amcDefault.ShowCaption = False
        Me.amcDefault.ShowCardView = True
        Me.amcDefault.ShowImageSelectorOnByteField = True
        Me.amcDefault.Size = New System.Drawing.Size(154, 231)
        Me.amcDefault.SuspendDisplayCustomizationChangeSaving = False
        Me.amcDefault.TabIndex = 30
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane1.DockedBefore = New System.Guid("18f24c25-4b7d-45eb-9edd-ffca79df785f")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(454, 241)
        DockableControlPane1.Control = Me.wbInfo
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(191, 145, 471, 330)
        DockableControlPane1.Size = New System.Drawing.Size(77, 100)
        DockableControlPane1.Text = "Information"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane1.Size = New System.Drawing.Size(299, 387)
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane2.DockedBefore = New System.Guid("1b3b926f-ec96-46a8-aa7e-b03d36da01e4")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(418, 270)
        DockAreaPane2.Size = New System.Drawing.Size(208, 387)
        DockAreaPane3.DockedBefore = New System.Guid("87a8d382-0774-43b7-9c9b-20c809cc2d46")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(418, 270)
        DockableControlPane2.Control = Me.amcFind
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(288, 115, 662, 475)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Find"
        DockableGroupPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockableControlPane4.Control = Me.amcExtSource
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(408, 233, 662, 475)
        DockableControlPane4.Size = New System.Drawing.Size(66, 189)
        DockableControlPane4.Text = "External Source Data Map"
        DockableControlPane5.Control = Me.amcDefault
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(191, 145, 471, 330)
        DockableControlPane5.Size = New System.Drawing.Size(77, 100)
        DockableControlPane5.Text = "Default Value"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4, DockableControlPane5})
        DockableGroupPane1.SelectedTabIndex = 1
        DockableGroupPane1.Size = New System.Drawing.Size(100, 189)
        DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableGroupPane1})
        DockAreaPane3.Size = New System.Drawing.Size(291, 387)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(595, 198)
        DockAreaPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane4.DockedBefore = New System.Guid("9cf9420e-0b82-4591-a4ff-ddc6a1f6eb92")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(374, 297)
        DockAreaPane4.Size = New System.Drawing.Size(140, 387)
        DockAreaPane5.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane5.DockedBefore = New System.Guid("62df79d3-da5d-43b0-8740-f6cd882e0085")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(472, 265)
        DockAreaPane5.Size = New System.Drawing.Size(180, 387)
        DockAreaPane6.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(454, 241)
        DockAreaPane6.Size = New System.Drawing.Size(204, 184)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredWindowWithIndicators
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.ShowCloseButton = False
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Office2007Ribbon
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaLeft
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaLeft"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 387)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaRight
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Location = New System.Drawing.Point(595, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaRight"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 387)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.TabIndex = 22
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaTop
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaTop"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Size = New System.Drawing.Size(595, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.TabIndex = 23
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaBottom
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 387)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaBottom"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Size = New System.Drawing.Size(595, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.TabIndex = 24
        '
        '_CAIRSDetailsFormBaseAutoHideControl
        '
        Me._CAIRSDetailsFormBaseAutoHideControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseAutoHideControl.Name = "_CAIRSDetailsFormBaseAutoHideControl"
        Me._CAIRSDetailsFormBaseAutoHideControl.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._CAIRSDetailsFormBaseAutoHideControl.TabIndex = 25
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.wbInfo)
        Me.DockableWindow2.Location = New System.Drawing.Point(5, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(299, 387)
        Me.DockableWindow2.TabIndex = 26
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Right
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(291, 0)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(304, 387)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.amcFind)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(291, 133)
        Me.DockableWindow5.TabIndex = 27
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.amcExtSource)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 138)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(132, 249)
        Me.DockableWindow1.TabIndex = 28
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.amcDefault)
        Me.DockableWindow4.Location = New System.Drawing.Point(137, 138)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(154, 249)
        Me.DockableWindow4.TabIndex = 29
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(208, 387)
        Me.WindowDockingArea6.TabIndex = 36
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(291, 387)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(140, 387)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(180, 387)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(386, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(204, 184)
        Me.WindowDockingArea2.TabIndex = 37
        '
        'FrmBulkChangeAssociation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(595, 410)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea4)
        Me.Controls.Add(Me.WindowDockingArea5)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight)
        Me.Name = "FrmBulkChangeAssociation"
        Me.Text = "FrmBulkChangeAssociation"
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea5, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea4, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseAutoHideControl, 0)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea5.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.WindowDockingArea4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _CAIRSDetailsFormBaseAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents amcFind As CAIRS.AddModifyDisplayControl
    Friend WithEvents amcDefault As CAIRS.AddModifyDisplayControl
    Friend WithEvents amcExtSource As CAIRS.AddModifyDisplayControl
    Friend WithEvents wbInfo As System.Windows.Forms.WebBrowser
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
