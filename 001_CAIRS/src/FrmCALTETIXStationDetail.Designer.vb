<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCALTETIXStationDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("64841a7e-0d83-4606-aff9-c86261789a14"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("71034b2e-4a86-4111-9442-8069edec26ab"), New System.Guid("f34e7dc7-8222-4e9e-b7e7-3d2cd57491f4"), 0, New System.Guid("64841a7e-0d83-4606-aff9-c86261789a14"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("0a40abf7-e013-42ca-954c-0dc3d2b5d9cc"), New System.Guid("ce869c39-fdc1-41c8-bd7b-0dec1b9c0d38"), -1, New System.Guid("64841a7e-0d83-4606-aff9-c86261789a14"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("365c689b-29e8-47da-b260-70dfc465d850"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("1857c642-0399-4dae-ab39-265654703570"), New System.Guid("0612307d-4699-425a-8954-6d2121ea1940"), -1, New System.Guid("365c689b-29e8-47da-b260-70dfc465d850"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("0612307d-4699-425a-8954-6d2121ea1940"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("f34e7dc7-8222-4e9e-b7e7-3d2cd57491f4"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("ce869c39-fdc1-41c8-bd7b-0dec1b9c0d38"))
        Me.grpRecord = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcRecord = New AddModifyDisplayControl()
        Me.grpDevice = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcDevice = New AddModifyDisplayControl()
        Me.grpStationAddress = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdStationAddress = New GridControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea11 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        CType(Me.grpRecord, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRecord.SuspendLayout()
        CType(Me.grpDevice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDevice.SuspendLayout()
        CType(Me.grpStationAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpStationAddress.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea11.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpRecord
        '
        Me.grpRecord.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSharp
        Me.grpRecord.Controls.Add(Me.amcRecord)
        Me.grpRecord.Location = New System.Drawing.Point(0, 19)
        Me.grpRecord.Name = "grpRecord"
        Me.grpRecord.Size = New System.Drawing.Size(322, 310)
        Me.grpRecord.TabIndex = 26
        Me.grpRecord.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'amcRecord
        '
        Me.amcRecord.BackColor = System.Drawing.Color.White
        Me.amcRecord.BannerImage = Nothing
        Me.amcRecord.BannerLabelText = Nothing
        Me.amcRecord.BannerVisible = False
        Me.amcRecord.Caption = Nothing
        Me.amcRecord.DefaultCustomDisplayDataset = Nothing
        Me.amcRecord.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcRecord.DontRetrieveDropDown = Nothing
        Me.amcRecord.IsValidateParticularFields = False
        Me.amcRecord.Location = New System.Drawing.Point(2, 3)
        Me.amcRecord.LstLimitFieldVisibility = Nothing
        Me.amcRecord.MetaEditManager = Nothing
        Me.amcRecord.ModelState = Nothing
        Me.amcRecord.Name = "amcRecord"
        Me.amcRecord.ShowBannerCaption = False
        Me.amcRecord.ShowCaption = False
        Me.amcRecord.ShowCardView = True
        Me.amcRecord.ShowImageSelectorOnByteField = True
        Me.amcRecord.Size = New System.Drawing.Size(318, 305)
        Me.amcRecord.SkipLoadIndicator = False
        Me.amcRecord.SuspendDisplayCustomizationChangeSaving = False
        Me.amcRecord.TabIndex = 0
        '
        'grpDevice
        '
        Me.grpDevice.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSharp
        Me.grpDevice.Controls.Add(Me.amcDevice)
        Me.grpDevice.Location = New System.Drawing.Point(0, 19)
        Me.grpDevice.Name = "grpDevice"
        Me.grpDevice.Size = New System.Drawing.Size(322, 292)
        Me.grpDevice.TabIndex = 31
        Me.grpDevice.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'amcDevice
        '
        Me.amcDevice.BackColor = System.Drawing.Color.White
        Me.amcDevice.BannerImage = Nothing
        Me.amcDevice.BannerLabelText = Nothing
        Me.amcDevice.BannerVisible = False
        Me.amcDevice.Caption = Nothing
        Me.amcDevice.DefaultCustomDisplayDataset = Nothing
        Me.amcDevice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcDevice.DontRetrieveDropDown = Nothing
        Me.amcDevice.IsValidateParticularFields = False
        Me.amcDevice.Location = New System.Drawing.Point(2, 3)
        Me.amcDevice.LstLimitFieldVisibility = Nothing
        Me.amcDevice.MetaEditManager = Nothing
        Me.amcDevice.ModelState = Nothing
        Me.amcDevice.Name = "amcDevice"
        Me.amcDevice.ShowBannerCaption = False
        Me.amcDevice.ShowCaption = False
        Me.amcDevice.ShowCardView = True
        Me.amcDevice.ShowImageSelectorOnByteField = True
        Me.amcDevice.Size = New System.Drawing.Size(318, 287)
        Me.amcDevice.SkipLoadIndicator = False
        Me.amcDevice.SuspendDisplayCustomizationChangeSaving = False
        Me.amcDevice.TabIndex = 0
        '
        'grpStationAddress
        '
        Me.grpStationAddress.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSharp
        Me.grpStationAddress.Controls.Add(Me.grdStationAddress)
        Me.grpStationAddress.Location = New System.Drawing.Point(0, 19)
        Me.grpStationAddress.Name = "grpStationAddress"
        Me.grpStationAddress.Size = New System.Drawing.Size(949, 626)
        Me.grpStationAddress.TabIndex = 27
        Me.grpStationAddress.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdStationAddress
        '
        Me.grdStationAddress.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdStationAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdStationAddress.Location = New System.Drawing.Point(2, 3)
        Me.grdStationAddress.Name = "grdStationAddress"
        Me.grdStationAddress.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdStationAddress.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdStationAddress.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdStationAddress.Size = New System.Drawing.Size(945, 621)
        Me.grdStationAddress.SkipLoadIndicator = False
        Me.grdStationAddress.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Faster
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Automatic
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("365c689b-29e8-47da-b260-70dfc465d850")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(-22, 424)
        DockableControlPane1.Control = Me.grpRecord
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(27, 21, 302, 153)
        DockableControlPane1.Size = New System.Drawing.Size(100, 37)
        DockableControlPane1.Text = "Station"
        DockableControlPane2.Control = Me.grpDevice
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(27, 201, 302, 153)
        DockableControlPane2.Size = New System.Drawing.Size(100, 35)
        DockableControlPane2.Text = "Device Detail"
        CType(DockAreaPane1, Infragistics.Win.UltraWinDock.DockableGroupPane).Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
        CType(DockAreaPane1, Infragistics.Win.UltraWinDock.DockableGroupPane).SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(322, 645)
        DockAreaPane2.DockedBefore = New System.Guid("0612307d-4699-425a-8954-6d2121ea1940")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(731, 759)
        DockableControlPane3.Control = Me.grpStationAddress
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(27, 392, 302, 153)
        DockableControlPane3.Size = New System.Drawing.Size(58, 60)
        DockableControlPane3.Text = "Station Addresses"
        CType(DockAreaPane2, Infragistics.Win.UltraWinDock.DockableGroupPane).Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3})
        DockAreaPane2.Size = New System.Drawing.Size(949, 645)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(949, 227)
        DockAreaPane3.DockedBefore = New System.Guid("f34e7dc7-8222-4e9e-b7e7-3d2cd57491f4")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(605, 688)
        DockAreaPane3.Size = New System.Drawing.Size(309, 170)
        DockAreaPane4.DockedBefore = New System.Guid("ce869c39-fdc1-41c8-bd7b-0dec1b9c0d38")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(-22, 424)
        DockAreaPane4.Size = New System.Drawing.Size(366, 178)
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(17, 458)
        DockAreaPane5.Size = New System.Drawing.Size(410, 162)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(291, 248)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.SemiTransparent
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.AutoSync
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Office2007ButtonSelectorTab
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 645)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1276, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 645)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1276, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 645)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1276, 0)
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
        Me.DockableWindow1.Controls.Add(Me.grpRecord)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(322, 329)
        Me.DockableWindow1.TabIndex = 26
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(327, 645)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpDevice)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 334)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(322, 311)
        Me.DockableWindow2.TabIndex = 27
        '
        'WindowDockingArea11
        '
        Me.WindowDockingArea11.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea11.Location = New System.Drawing.Point(327, 0)
        Me.WindowDockingArea11.Name = "WindowDockingArea11"
        Me.WindowDockingArea11.Owner = Me.UltraDockManager1
        Me.WindowDockingArea11.Size = New System.Drawing.Size(949, 645)
        Me.WindowDockingArea11.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(309, 170)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(366, 178)
        Me.WindowDockingArea5.TabIndex = 27
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(410, 162)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpStationAddress)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(949, 645)
        Me.DockableWindow3.TabIndex = 28
        '
        'FrmCALTETIXStationDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1276, 668)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea11)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmCALTETIXStationDetail"
        Me.Text = "FrmCALTETIXStationDetail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea11, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpRecord, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRecord.ResumeLayout(False)
        CType(Me.grpDevice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDevice.ResumeLayout(False)
        CType(Me.grpStationAddress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpStationAddress.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea11.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpRecord As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpStationAddress As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdStationAddress As GridControl
    Friend WithEvents amcRecord As AddModifyDisplayControl
    Friend WithEvents grpDevice As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents amcDevice As AddModifyDisplayControl
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea11 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
