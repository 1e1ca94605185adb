<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCALTETIXAddressDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("053ac0af-2ee9-4042-931e-c0307a5b0354"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3ee0b170-1cfc-4050-879f-08912b793e14"), New System.Guid("b1a1a2d5-3da5-4457-9595-744fad2bb541"), 0, New System.Guid("053ac0af-2ee9-4042-931e-c0307a5b0354"), -1)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("864d1db8-ea2f-4d17-90fd-86a4c57f81ac"), New System.Guid("7a56d825-e616-472f-ae56-09a7e8dc0d9f"), -1, New System.Guid("053ac0af-2ee9-4042-931e-c0307a5b0354"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("ea38f3e8-5f7c-401b-aa82-dbc6aeaa7add"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("fe0acbd4-6cc0-4601-ab96-5d3108322ed1"), New System.Guid("a6087fa0-5669-437d-b0a8-e59b37ccf7c4"), -1, New System.Guid("ea38f3e8-5f7c-401b-aa82-dbc6aeaa7add"), -1)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("ed308648-0a32-4493-99b4-a5229ed5e4b7"), New System.Guid("5156e49b-383a-4846-a512-75bf38eed50b"), -1, New System.Guid("ea38f3e8-5f7c-401b-aa82-dbc6aeaa7add"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("b1a1a2d5-3da5-4457-9595-744fad2bb541"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("5156e49b-383a-4846-a512-75bf38eed50b"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("7a56d825-e616-472f-ae56-09a7e8dc0d9f"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("a6087fa0-5669-437d-b0a8-e59b37ccf7c4"))
        Me.amcAddress = New CAIRS.AddModifyDisplayControl()
        Me.amcAddrAssoc = New CAIRS.AddModifyDisplayControl()
        Me.grdUser = New CAIRS.GridControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.grdStation = New CAIRS.GridControl()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.SuspendLayout()
        '
        'amcAddress
        '
        Me.amcAddress.BackColor = System.Drawing.Color.White
        Me.amcAddress.BannerImage = Nothing
        Me.amcAddress.BannerLabelText = Nothing
        Me.amcAddress.BannerVisible = False
        Me.amcAddress.Caption = Nothing
        Me.amcAddress.DefaultCustomDisplayDataset = Nothing
        Me.amcAddress.DontRetrieveDropDown = Nothing
        Me.amcAddress.IsValidateParticularFields = False
        Me.amcAddress.Location = New System.Drawing.Point(0, 19)
        Me.amcAddress.LstLimitFieldVisibility = Nothing
        Me.amcAddress.ModelState = Nothing
        Me.amcAddress.Name = "amcAddress"
        Me.amcAddress.ShowBannerCaption = False
        Me.amcAddress.ShowCaption = False
        Me.amcAddress.ShowCardView = True
        Me.amcAddress.ShowImageSelectorOnByteField = True
        Me.amcAddress.Size = New System.Drawing.Size(317, 190)
        Me.amcAddress.SuspendDisplayCustomizationChangeSaving = False
        Me.amcAddress.TabIndex = 27
        '
        'amcAddrAssoc
        '
        Me.amcAddrAssoc.BackColor = System.Drawing.Color.White
        Me.amcAddrAssoc.BannerImage = Nothing
        Me.amcAddrAssoc.BannerLabelText = Nothing
        Me.amcAddrAssoc.BannerVisible = False
        Me.amcAddrAssoc.Caption = Nothing
        Me.amcAddrAssoc.DefaultCustomDisplayDataset = Nothing
        Me.amcAddrAssoc.DontRetrieveDropDown = Nothing
        Me.amcAddrAssoc.IsValidateParticularFields = False
        Me.amcAddrAssoc.Location = New System.Drawing.Point(0, 19)
        Me.amcAddrAssoc.LstLimitFieldVisibility = Nothing
        Me.amcAddrAssoc.ModelState = Nothing
        Me.amcAddrAssoc.Name = "amcAddrAssoc"
        Me.amcAddrAssoc.ShowBannerCaption = False
        Me.amcAddrAssoc.ShowCaption = False
        Me.amcAddrAssoc.ShowCardView = True
        Me.amcAddrAssoc.ShowImageSelectorOnByteField = True
        Me.amcAddrAssoc.Size = New System.Drawing.Size(317, 199)
        Me.amcAddrAssoc.SuspendDisplayCustomizationChangeSaving = False
        Me.amcAddrAssoc.TabIndex = 28
        '
        'grdUser
        '
        Me.grdUser.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdUser.Location = New System.Drawing.Point(0, 19)
        Me.grdUser.Name = "grdUser"
        Me.grdUser.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdUser.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdUser.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdUser.Size = New System.Drawing.Size(428, 199)
        Me.grdUser.TabIndex = 28
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.TextAlignLeft
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("ea38f3e8-5f7c-401b-aa82-dbc6aeaa7add")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(-3776, 326)
        DockableControlPane4.Control = Me.amcAddress
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 662, 475)
        DockableControlPane4.Size = New System.Drawing.Size(100, 64)
        DockableControlPane4.Text = "Address"
        DockableControlPane5.Control = Me.amcAddrAssoc
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 662, 475)
        DockableControlPane5.Size = New System.Drawing.Size(100, 67)
        DockableControlPane5.Text = "Address Association"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4, DockableControlPane5})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(317, 432)
        DockAreaPane2.DockedBefore = New System.Guid("b1a1a2d5-3da5-4457-9595-744fad2bb541")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(-3222, 324)
        DockableControlPane1.Control = Me.grdStation
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 773, 530)
        DockableControlPane1.Size = New System.Drawing.Size(100, 41)
        DockableControlPane1.Text = "CALTETIX Station"
        DockableControlPane2.Control = Me.grdUser
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 773, 530)
        DockableControlPane2.Size = New System.Drawing.Size(100, 43)
        DockableControlPane2.Text = "User"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
        DockAreaPane2.Size = New System.Drawing.Size(428, 432)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(100, 424)
        DockAreaPane3.DockedBefore = New System.Guid("5156e49b-383a-4846-a512-75bf38eed50b")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(-3776, 326)
        DockAreaPane3.Size = New System.Drawing.Size(100, 100)
        DockAreaPane4.DockedBefore = New System.Guid("7a56d825-e616-472f-ae56-09a7e8dc0d9f")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(-3323, 370)
        DockAreaPane4.Size = New System.Drawing.Size(100, 100)
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(-3696, 362)
        DockAreaPane5.Size = New System.Drawing.Size(100, 100)
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(-3266, 318)
        DockAreaPane6.Size = New System.Drawing.Size(100, 100)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.BackgroundTransparentNoCaption
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Office2007RibbonQuickAccessToolbar
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.List
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 432)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(750, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 432)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(750, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 432)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(750, 0)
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
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(322, 432)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.amcAddress)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(317, 209)
        Me.DockableWindow1.TabIndex = 27
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(322, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(428, 432)
        Me.WindowDockingArea2.TabIndex = 26
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.amcAddrAssoc)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 214)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(317, 218)
        Me.DockableWindow3.TabIndex = 28
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea4.TabIndex = 27
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grdUser)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 214)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(428, 218)
        Me.DockableWindow4.TabIndex = 30
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'grdStation
        '
        Me.grdStation.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdStation.Location = New System.Drawing.Point(0, 19)
        Me.grdStation.Name = "grdStation"
        Me.grdStation.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdStation.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdStation.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdStation.Size = New System.Drawing.Size(428, 190)
        Me.grdStation.TabIndex = 27
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grdStation)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(428, 209)
        Me.DockableWindow2.TabIndex = 29
        '
        'FrmCALTETIXAddressDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(750, 455)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmCALTETIXAddressDetail"
        Me.Text = "FrmCALTETIXAddressDetail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents amcAddress As CAIRS.AddModifyDisplayControl
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grdUser As CAIRS.GridControl
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents amcAddrAssoc As CAIRS.AddModifyDisplayControl
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grdStation As CAIRS.GridControl
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
