<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCallNumberRelatedRecordPickListDetail
    Inherits CAIRS.FrmGenericListDetails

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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("93fc6a6c-f49f-40f5-9ee8-80c4883aede9"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("a81012f9-f218-4df7-ae44-235e9946deb0"), New System.Guid("121278f7-b2ae-4071-8227-d1d87d0eb50b"), 0, New System.Guid("93fc6a6c-f49f-40f5-9ee8-80c4883aede9"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("8864661f-9c12-4031-ab27-5a97cf6d9317"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("a586a542-bd42-46f8-af71-a86d9b3be829"), New System.Guid("9e51d527-645a-4df7-b313-6a3a77699505"), 0, New System.Guid("8864661f-9c12-4031-ab27-5a97cf6d9317"), 0)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("3e1de98d-8790-4a9e-ab8a-1b1e33a8972d"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("c79aad48-6c2c-4585-a7ef-a463f103ee99"), New System.Guid("38a3185d-96d3-4f04-83bf-86bf2bea040e"), 0, New System.Guid("3e1de98d-8790-4a9e-ab8a-1b1e33a8972d"), 1)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("78983473-1831-42c4-b64e-777b4e158453"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("38a3185d-96d3-4f04-83bf-86bf2bea040e"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("9e51d527-645a-4df7-b313-6a3a77699505"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("121278f7-b2ae-4071-8227-d1d87d0eb50b"))
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("98528f35-b9b9-49a6-b52b-8a34ab9f53e4"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("05fec8c1-f08f-450e-88f4-4103ed868297"), New System.Guid("78983473-1831-42c4-b64e-777b4e158453"), 0, New System.Guid("98528f35-b9b9-49a6-b52b-8a34ab9f53e4"), -1)
        Me.grpSets = New Infragistics.Win.Misc.UltraGroupBox()
        Me.srchHidden = New CAIRS.GridSearchControl()
        Me.grdSets = New CAIRS.GridControl()
        Me.grpCellPhones = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdCellPhones = New CAIRS.GridControl()
        Me.grpCisco = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdCisco = New CAIRS.GridControl()
        Me.grpAS5300 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdAS5300 = New CAIRS.GridControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericListDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericListDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericListDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpSets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSets.SuspendLayout()
        CType(Me.grpCellPhones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCellPhones.SuspendLayout()
        CType(Me.grpCisco, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCisco.SuspendLayout()
        CType(Me.grpAS5300, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAS5300.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.WindowDockingArea6.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.WindowDockingArea7.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.WindowDockingArea4.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSets
        '
        Me.grpSets.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpSets.Controls.Add(Me.srchHidden)
        Me.grpSets.Controls.Add(Me.grdSets)
        Me.grpSets.Location = New System.Drawing.Point(0, 19)
        Me.grpSets.Name = "grpSets"
        Me.grpSets.Size = New System.Drawing.Size(1116, 116)
        Me.grpSets.TabIndex = 21
        Me.grpSets.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'srchHidden
        '
        Me.srchHidden.BackColor = System.Drawing.SystemColors.Control
        Me.srchHidden.BannerImage = Nothing
        Me.srchHidden.BannerLabelText = "(hidden - needed by base form)"
        Me.srchHidden.CustomLinkText = "Next"
        Me.srchHidden.CustomLinkVisible = False
        Me.srchHidden.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchHidden.InitialSearchText = ""
        Me.srchHidden.Location = New System.Drawing.Point(3, 0)
        Me.srchHidden.Name = "srchHidden"
        Me.srchHidden.Size = New System.Drawing.Size(1110, 35)
        Me.srchHidden.TabIndex = 1
        Me.srchHidden.Visible = False
        '
        'grdSets
        '
        Me.grdSets.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSets.Location = New System.Drawing.Point(3, 0)
        Me.grdSets.Name = "grdSets"
        Me.grdSets.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdSets.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdSets.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSets.Size = New System.Drawing.Size(1110, 113)
        Me.grdSets.TabIndex = 0
        '
        'grpCellPhones
        '
        Me.grpCellPhones.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpCellPhones.Controls.Add(Me.grdCellPhones)
        Me.grpCellPhones.Location = New System.Drawing.Point(0, 19)
        Me.grpCellPhones.Name = "grpCellPhones"
        Me.grpCellPhones.Size = New System.Drawing.Size(1116, 157)
        Me.grpCellPhones.TabIndex = 22
        Me.grpCellPhones.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdCellPhones
        '
        Me.grdCellPhones.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCellPhones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCellPhones.Location = New System.Drawing.Point(3, 0)
        Me.grdCellPhones.Name = "grdCellPhones"
        Me.grdCellPhones.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdCellPhones.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdCellPhones.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCellPhones.Size = New System.Drawing.Size(1110, 154)
        Me.grdCellPhones.TabIndex = 0
        '
        'grpCisco
        '
        Me.grpCisco.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpCisco.Controls.Add(Me.grdCisco)
        Me.grpCisco.Location = New System.Drawing.Point(0, 19)
        Me.grpCisco.Name = "grpCisco"
        Me.grpCisco.Size = New System.Drawing.Size(1116, 125)
        Me.grpCisco.TabIndex = 30
        Me.grpCisco.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdCisco
        '
        Me.grdCisco.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCisco.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCisco.Location = New System.Drawing.Point(2, 0)
        Me.grdCisco.Name = "grdCisco"
        Me.grdCisco.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdCisco.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdCisco.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCisco.Size = New System.Drawing.Size(1112, 123)
        Me.grdCisco.TabIndex = 0
        '
        'grpAS5300
        '
        Me.grpAS5300.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpAS5300.Controls.Add(Me.grdAS5300)
        Me.grpAS5300.Location = New System.Drawing.Point(0, 19)
        Me.grpAS5300.Name = "grpAS5300"
        Me.grpAS5300.Size = New System.Drawing.Size(1116, 162)
        Me.grpAS5300.TabIndex = 30
        Me.grpAS5300.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdAS5300
        '
        Me.grdAS5300.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAS5300.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAS5300.Location = New System.Drawing.Point(2, 5)
        Me.grdAS5300.Name = "grdAS5300"
        Me.grdAS5300.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdAS5300.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdAS5300.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAS5300.Size = New System.Drawing.Size(1112, 155)
        Me.grdAS5300.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.VisualStudio
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("8864661f-9c12-4031-ab27-5a97cf6d9317")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1808, 155)
        DockableControlPane1.Control = Me.grpSets
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(348, 86, 671, 274)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "Sets"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane1.Size = New System.Drawing.Size(1116, 135)
        DockAreaPane2.DockedBefore = New System.Guid("3e1de98d-8790-4a9e-ab8a-1b1e33a8972d")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1799, 159)
        DockableControlPane2.Control = Me.grpCellPhones
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(239, 209, 671, 274)
        DockableControlPane2.Size = New System.Drawing.Size(100, 69)
        DockableControlPane2.Text = "Cell Phones"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2})
        DockAreaPane2.Size = New System.Drawing.Size(1116, 176)
        DockAreaPane3.DockedBefore = New System.Guid("78983473-1831-42c4-b64e-777b4e158453")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1901, 162)
        DockableControlPane3.Control = Me.grpCisco
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(448, 105, 532, 453)
        DockableControlPane3.Size = New System.Drawing.Size(100, 58)
        DockableControlPane3.Text = "Cisco Sets"
        DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3})
        DockAreaPane3.Size = New System.Drawing.Size(1116, 144)
        DockAreaPane4.DockedBefore = New System.Guid("38a3185d-96d3-4f04-83bf-86bf2bea040e")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1723, 462)
        DockAreaPane4.Size = New System.Drawing.Size(778, 388)
        DockAreaPane5.DockedBefore = New System.Guid("9e51d527-645a-4df7-b313-6a3a77699505")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1901, 162)
        DockAreaPane5.Size = New System.Drawing.Size(100, 100)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(1272, 137)
        DockAreaPane6.DockedBefore = New System.Guid("121278f7-b2ae-4071-8227-d1d87d0eb50b")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(1799, 159)
        DockAreaPane6.Size = New System.Drawing.Size(651, 132)
        DockAreaPane6.UnfilledSize = New System.Drawing.Size(1272, 137)
        DockAreaPane7.DockedBefore = New System.Guid("98528f35-b9b9-49a6-b52b-8a34ab9f53e4")
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(1808, 155)
        DockAreaPane7.Size = New System.Drawing.Size(456, 100)
        DockAreaPane7.UnfilledSize = New System.Drawing.Size(1258, 168)
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(1723, 462)
        DockableControlPane4.Control = Me.grpAS5300
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(484, 90, 484, 453)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "AS5300 Sets"
        DockAreaPane8.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4})
        DockAreaPane8.Size = New System.Drawing.Size(1116, 181)
        DockAreaPane8.UnfilledSize = New System.Drawing.Size(1258, 305)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.SolidWindowNoOpacity
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.MergeNonOverlappingPanes
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office12
        '
        '_FrmGenericListDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericListDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 670)
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.TabIndex = 23
        '
        '_FrmGenericListDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1148, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Name = "_FrmGenericListDetailsUnpinnedTabAreaRight"
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 670)
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.TabIndex = 24
        '
        '_FrmGenericListDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Name = "_FrmGenericListDetailsUnpinnedTabAreaTop"
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1148, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.TabIndex = 25
        '
        '_FrmGenericListDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 670)
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericListDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1148, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.TabIndex = 26
        '
        '_FrmGenericListDetailsAutoHideControl
        '
        Me._FrmGenericListDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericListDetailsAutoHideControl.Name = "_FrmGenericListDetailsAutoHideControl"
        Me._FrmGenericListDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericListDetailsAutoHideControl.TabIndex = 27
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpSets)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(1116, 135)
        Me.DockableWindow1.TabIndex = 34
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpCellPhones)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(1116, 176)
        Me.DockableWindow2.TabIndex = 35
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpCisco)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(1116, 144)
        Me.DockableWindow3.TabIndex = 36
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(1116, 140)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpAS5300)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(1116, 181)
        Me.DockableWindow4.TabIndex = 37
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(0, 140)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(1116, 181)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 321)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(1116, 149)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(778, 388)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 470)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea1.TabIndex = 30
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(0, 321)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(651, 132)
        Me.WindowDockingArea8.TabIndex = 31
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(0, 140)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(456, 100)
        Me.WindowDockingArea9.TabIndex = 32
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 470)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(1116, 181)
        Me.WindowDockingArea4.TabIndex = 33
        '
        'FrmCallNumberRelatedRecordPickListDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1116, 674)
        Me.Controls.Add(Me._FrmGenericListDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea4)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea7)
        Me.Controls.Add(Me.WindowDockingArea6)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmCallNumberRelatedRecordPickListDetail"
        Me.Text = "FrmConfiguredItemCallNumberRelatedRecordPickListDetail"
        Me.Controls.SetChildIndex(Me.WindowDockingArea6, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea7, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea4, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericListDetailsAutoHideControl, 0)
        CType(Me.grpSets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSets.ResumeLayout(False)
        CType(Me.grpCellPhones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCellPhones.ResumeLayout(False)
        CType(Me.grpCisco, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCisco.ResumeLayout(False)
        CType(Me.grpAS5300, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAS5300.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.WindowDockingArea6.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.WindowDockingArea7.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.WindowDockingArea4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpSets As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdSets As CAIRS.GridControl
    Friend WithEvents grpCellPhones As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdCellPhones As CAIRS.GridControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents srchHidden As CAIRS.GridSearchControl
    Friend WithEvents grpCisco As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdCisco As CAIRS.GridControl
    Friend WithEvents grpAS5300 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdAS5300 As CAIRS.GridControl
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
