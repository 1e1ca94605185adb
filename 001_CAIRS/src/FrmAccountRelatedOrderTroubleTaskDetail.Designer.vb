<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAccountRelatedOrderTroubleTaskDetail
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
        Me.components = New System.ComponentModel.Container()
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Infragistics_Win_UltraWinDock_DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(3, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("48338ad9-ff9c-4966-a678-06b553876c82"))
        Dim Infragistics_Win_UltraWinDock_DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("1da4d8d5-8575-4f80-b59e-7ff35a6ebf69"), New System.Guid("4e870492-2bf3-45e1-bd43-2de81711ead7"), -1, New System.Guid("48338ad9-ff9c-4966-a678-06b553876c82"), 1)
        Dim Infragistics_Win_UltraWinDock_DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(4, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("f3bcc862-4750-44dd-a6fc-f9740b0855bc"))
        Dim Infragistics_Win_UltraWinDock_DockableControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("a516f0c0-58cf-4c71-8a73-d54dde58db87"), New System.Guid("f20b939e-881c-485b-99a8-7c78e23f6630"), 0, New System.Guid("f3bcc862-4750-44dd-a6fc-f9740b0855bc"), 1)
        Dim Infragistics_Win_UltraWinDock_DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("fc70fd6c-4ddd-4add-83c4-f39c6d226394"), New System.Guid("fc8eb610-5980-46f2-9960-b90a6d0cc725"), 0, New System.Guid("f3bcc862-4750-44dd-a6fc-f9740b0855bc"), 1)
        Dim Infragistics_Win_UltraWinDock_DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("4e870492-2bf3-45e1-bd43-2de81711ead7"))
        Dim Infragistics_Win_UltraWinDock_DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("fc8eb610-5980-46f2-9960-b90a6d0cc725"))
        Dim Infragistics_Win_UltraWinDock_DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("f20b939e-881c-485b-99a8-7c78e23f6630"))
        Me.grpTroubles = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdTroubles = New CAIRS.GridControl()
        Me.srchTroubles = New CAIRS.GridSearchControl()
        Me.optTroubles = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.grpOrders = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdOrders = New CAIRS.GridControl()
        Me.srchOrders = New CAIRS.GridSearchControl()
        Me.optOrders = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.grpTasks = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdTasks = New CAIRS.GridControl()
        Me.srchTasks = New CAIRS.GridSearchControl()
        Me.optTasks = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._CAIRSDetailsFormBaseAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpTroubles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTroubles.SuspendLayout()
        CType(Me.optTroubles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOrders.SuspendLayout()
        CType(Me.optOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpTasks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTasks.SuspendLayout()
        CType(Me.optTasks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpTroubles
        '
        Me.grpTroubles.BorderStyle = CType(4, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpTroubles.Controls.Add(Me.grdTroubles)
        Me.grpTroubles.Controls.Add(Me.srchTroubles)
        Me.grpTroubles.Controls.Add(Me.optTroubles)
        Me.grpTroubles.Location = New System.Drawing.Point(0, 19)
        Me.grpTroubles.Name = "grpTroubles"
        Me.grpTroubles.Size = New System.Drawing.Size(1030, 254)
        Me.grpTroubles.TabIndex = 26
        Me.grpTroubles.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'grdTroubles
        '
        Me.grdTroubles.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdTroubles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTroubles.Location = New System.Drawing.Point(1, 55)
        Me.grdTroubles.Name = "grdTroubles"
        Me.grdTroubles.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdTroubles.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdTroubles.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdTroubles.Size = New System.Drawing.Size(1028, 198)
        Me.grdTroubles.TabIndex = 0
        '
        'srchTroubles
        '
        Me.srchTroubles.BackColor = System.Drawing.SystemColors.Control
        Me.srchTroubles.BannerImage = Nothing
        Me.srchTroubles.BannerLabelText = Nothing
        Me.srchTroubles.CustomLinkText = "Next"
        Me.srchTroubles.CustomLinkVisible = False
        Me.srchTroubles.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchTroubles.InitialSearchText = My.Resources.Messages.DPNRRegionCaptionAddNewBox
        Me.srchTroubles.Location = New System.Drawing.Point(1, 20)
        Me.srchTroubles.Name = "srchTroubles"
        Me.srchTroubles.Size = New System.Drawing.Size(1028, 35)
        Me.srchTroubles.TabIndex = 3
        '
        'optTroubles
        '
        Me.optTroubles.BackColor = System.Drawing.Color.Transparent
        Me.optTroubles.BackColorInternal = System.Drawing.Color.Transparent
        Me.optTroubles.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.optTroubles.Dock = System.Windows.Forms.DockStyle.Top
        ValueListItem1.DataValue = "Default Item"
        ValueListItem1.DisplayText = "Default Item"
        Me.optTroubles.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1})
        Me.optTroubles.Location = New System.Drawing.Point(1, 0)
        Me.optTroubles.Name = "optTroubles"
        Me.optTroubles.Size = New System.Drawing.Size(1028, 20)
        Me.optTroubles.TabIndex = 2
        '
        'grpOrders
        '
        Me.grpOrders.BorderStyle = CType(4, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpOrders.Controls.Add(Me.grdOrders)
        Me.grpOrders.Controls.Add(Me.srchOrders)
        Me.grpOrders.Controls.Add(Me.optOrders)
        Me.grpOrders.Location = New System.Drawing.Point(0, 19)
        Me.grpOrders.Name = "grpOrders"
        Me.grpOrders.Size = New System.Drawing.Size(1030, 240)
        Me.grpOrders.TabIndex = 28
        Me.grpOrders.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'grdOrders
        '
        Me.grdOrders.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdOrders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdOrders.Location = New System.Drawing.Point(1, 55)
        Me.grdOrders.Name = "grdOrders"
        Me.grdOrders.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdOrders.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdOrders.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdOrders.Size = New System.Drawing.Size(1028, 184)
        Me.grdOrders.TabIndex = 0
        '
        'srchOrders
        '
        Me.srchOrders.BackColor = System.Drawing.SystemColors.Control
        Me.srchOrders.BannerImage = Nothing
        Me.srchOrders.BannerLabelText = My.Resources.Messages.DPNRRegionCaptionAddNewBox
        Me.srchOrders.CustomLinkText = "Next"
        Me.srchOrders.CustomLinkVisible = False
        Me.srchOrders.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchOrders.InitialSearchText = My.Resources.Messages.DPNRRegionCaptionAddNewBox
        Me.srchOrders.Location = New System.Drawing.Point(1, 20)
        Me.srchOrders.Name = "srchOrders"
        Me.srchOrders.Size = New System.Drawing.Size(1028, 35)
        Me.srchOrders.TabIndex = 4
        '
        'optOrders
        '
        Me.optOrders.BackColor = System.Drawing.Color.Transparent
        Me.optOrders.BackColorInternal = System.Drawing.Color.Transparent
        Me.optOrders.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.optOrders.Dock = System.Windows.Forms.DockStyle.Top
        ValueListItem2.DataValue = "Default Item"
        ValueListItem2.DisplayText = "Default Item"
        Me.optOrders.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem2})
        Me.optOrders.Location = New System.Drawing.Point(1, 0)
        Me.optOrders.Name = "optOrders"
        Me.optOrders.Size = New System.Drawing.Size(1028, 20)
        Me.optOrders.TabIndex = 1
        '
        'grpTasks
        '
        Me.grpTasks.BorderStyle = CType(4, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpTasks.Controls.Add(Me.grdTasks)
        Me.grpTasks.Controls.Add(Me.srchTasks)
        Me.grpTasks.Controls.Add(Me.optTasks)
        Me.grpTasks.Location = New System.Drawing.Point(0, 19)
        Me.grpTasks.Name = "grpTasks"
        Me.grpTasks.Size = New System.Drawing.Size(1030, 240)
        Me.grpTasks.TabIndex = 27
        Me.grpTasks.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'grdTasks
        '
        Me.grdTasks.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdTasks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTasks.Location = New System.Drawing.Point(1, 55)
        Me.grdTasks.Name = "grdTasks"
        Me.grdTasks.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdTasks.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdTasks.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdTasks.Size = New System.Drawing.Size(1028, 184)
        Me.grdTasks.TabIndex = 0
        '
        'srchTasks
        '
        Me.srchTasks.BackColor = System.Drawing.SystemColors.Control
        Me.srchTasks.BannerImage = Nothing
        Me.srchTasks.BannerLabelText = Nothing
        Me.srchTasks.CustomLinkText = "Next"
        Me.srchTasks.CustomLinkVisible = False
        Me.srchTasks.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchTasks.InitialSearchText = My.Resources.Messages.DPNRRegionCaptionAddNewBox
        Me.srchTasks.Location = New System.Drawing.Point(1, 20)
        Me.srchTasks.Name = "srchTasks"
        Me.srchTasks.Size = New System.Drawing.Size(1028, 35)
        Me.srchTasks.TabIndex = 4
        '
        'optTasks
        '
        Me.optTasks.BackColor = System.Drawing.Color.Transparent
        Me.optTasks.BackColorInternal = System.Drawing.Color.Transparent
        Me.optTasks.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.optTasks.Dock = System.Windows.Forms.DockStyle.Top
        ValueListItem3.DataValue = "Default Item"
        ValueListItem3.DisplayText = "Default Item"
        Me.optTasks.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem3})
        Me.optTasks.Location = New System.Drawing.Point(1, 0)
        Me.optTasks.Name = "optTasks"
        Me.optTasks.Size = New System.Drawing.Size(1028, 20)
        Me.optTasks.TabIndex = 2
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = CType(10, Infragistics.Win.UltraWinDock.AnimationSpeed)
        Me.UltraDockManager1.CaptionStyle = CType(6, Infragistics.Win.UltraWinDock.CaptionStyle)
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        Infragistics_Win_UltraWinDock_DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        Infragistics_Win_UltraWinDock_DockAreaPane2.DockedBefore = New System.Guid("f3bcc862-4750-44dd-a6fc-f9740b0855bc")
        Infragistics_Win_UltraWinDock_DockAreaPane2.FloatingLocation = New System.Drawing.Point(505, 649)
        Infragistics_Win_UltraWinDock_DockableControlPane3.Control = Me.grpTroubles
        Infragistics_Win_UltraWinDock_DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(565, 338, 415, 159)
        Infragistics_Win_UltraWinDock_DockableControlPane3.Size = New System.Drawing.Size(100, 107)
        Infragistics_Win_UltraWinDock_DockableControlPane3.Text = "Troubles"
        Infragistics_Win_UltraWinDock_DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {Infragistics_Win_UltraWinDock_DockableControlPane3})
        Infragistics_Win_UltraWinDock_DockAreaPane2.Size = New System.Drawing.Size(1030, 273)
        Infragistics_Win_UltraWinDock_DockAreaPane3.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        Infragistics_Win_UltraWinDock_DockAreaPane3.DockedBefore = New System.Guid("4e870492-2bf3-45e1-bd43-2de81711ead7")
        Infragistics_Win_UltraWinDock_DockAreaPane3.FloatingLocation = New System.Drawing.Point(512, 174)
        Infragistics_Win_UltraWinDock_DockableControlPane7.Control = Me.grpOrders
        Infragistics_Win_UltraWinDock_DockableControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(151, 136, 415, 159)
        Infragistics_Win_UltraWinDock_DockableControlPane7.Size = New System.Drawing.Size(1030, 360)
        Infragistics_Win_UltraWinDock_DockableControlPane7.Text = "Orders"
        Infragistics_Win_UltraWinDock_DockableControlPane4.Control = Me.grpTasks
        Infragistics_Win_UltraWinDock_DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(603, 42, 415, 159)
        Infragistics_Win_UltraWinDock_DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        Infragistics_Win_UltraWinDock_DockableControlPane4.Text = "Tasks"
        Infragistics_Win_UltraWinDock_DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {Infragistics_Win_UltraWinDock_DockableControlPane7, Infragistics_Win_UltraWinDock_DockableControlPane4})
        Infragistics_Win_UltraWinDock_DockAreaPane3.Size = New System.Drawing.Size(1030, 284)
        Infragistics_Win_UltraWinDock_DockAreaPane3.UnfilledSize = New System.Drawing.Size(1030, 100)
        Infragistics_Win_UltraWinDock_DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        Infragistics_Win_UltraWinDock_DockAreaPane1.DockedBefore = New System.Guid("fc8eb610-5980-46f2-9960-b90a6d0cc725")
        Infragistics_Win_UltraWinDock_DockAreaPane1.FloatingLocation = New System.Drawing.Point(501, 279)
        Infragistics_Win_UltraWinDock_DockAreaPane1.Size = New System.Drawing.Size(442, 283)
        Infragistics_Win_UltraWinDock_DockAreaPane1.UnfilledSize = New System.Drawing.Size(1030, 100)
        Infragistics_Win_UltraWinDock_DockAreaPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        Infragistics_Win_UltraWinDock_DockAreaPane4.DockedBefore = New System.Guid("f20b939e-881c-485b-99a8-7c78e23f6630")
        Infragistics_Win_UltraWinDock_DockAreaPane4.FloatingLocation = New System.Drawing.Point(505, 150)
        Infragistics_Win_UltraWinDock_DockAreaPane4.Size = New System.Drawing.Size(100, 100)
        Infragistics_Win_UltraWinDock_DockAreaPane5.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        Infragistics_Win_UltraWinDock_DockAreaPane5.FloatingLocation = New System.Drawing.Point(405, 215)
        Infragistics_Win_UltraWinDock_DockAreaPane5.Size = New System.Drawing.Size(100, 100)
        Infragistics_Win_UltraWinDock_DockAreaPane5.UnfilledSize = New System.Drawing.Size(1030, 100)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {Infragistics_Win_UltraWinDock_DockAreaPane2, Infragistics_Win_UltraWinDock_DockAreaPane3, Infragistics_Win_UltraWinDock_DockAreaPane1, Infragistics_Win_UltraWinDock_DockAreaPane4, Infragistics_Win_UltraWinDock_DockAreaPane5})
        Me.UltraDockManager1.DragWindowStyle = CType(3, Infragistics.Win.UltraWinDock.DragWindowStyle)
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = CType(1, Infragistics.Win.UltraWinDock.DockAreaLayoutStyle)
        Me.UltraDockManager1.UnpinnedTabStyle = CType(11, Infragistics.Win.UltraWinTabs.TabStyle)
        Me.UltraDockManager1.WindowStyle = CType(6, Infragistics.Win.UltraWinDock.WindowStyle)
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaLeft
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaLeft"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 562)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaRight
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Location = New System.Drawing.Point(1030, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaRight"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 562)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.TabIndex = 22
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaTop
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaTop"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Size = New System.Drawing.Size(1030, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.TabIndex = 23
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaBottom
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 562)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaBottom"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1030, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.TabIndex = 24
        '
        '_CAIRSDetailsFormBaseAutoHideControl
        '
        Me._CAIRSDetailsFormBaseAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseAutoHideControl.Name = "_CAIRSDetailsFormBaseAutoHideControl"
        Me._CAIRSDetailsFormBaseAutoHideControl.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._CAIRSDetailsFormBaseAutoHideControl.TabIndex = 25
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 284)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(1030, 278)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpTroubles)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(1030, 273)
        Me.DockableWindow3.TabIndex = 26
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpOrders)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(1030, 261)
        Me.DockableWindow1.TabIndex = 27
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(1030, 284)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpTasks)
        Me.DockableWindow2.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(1030, 261)
        Me.DockableWindow2.TabIndex = 28
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(442, 283)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'FrmAccountRelatedOrderTroubleTaskDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1030, 585)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmAccountRelatedOrderTroubleTaskDetail"
        Me.Text = "FrmAccountRelatedOrderTroubleTaskDetail"
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseAutoHideControl, 0)
        CType(Me.grpTroubles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTroubles.ResumeLayout(False)
        CType(Me.optTroubles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOrders.ResumeLayout(False)
        CType(Me.optOrders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpTasks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTasks.ResumeLayout(False)
        CType(Me.optTasks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents grpTroubles As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdTroubles As GridControl
    Friend WithEvents grpOrders As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdOrders As GridControl
    Friend WithEvents grpTasks As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdTasks As GridControl
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents optTasks As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents optOrders As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents optTroubles As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents srchTasks As CAIRS.GridSearchControl
    Friend WithEvents srchOrders As CAIRS.GridSearchControl
    Friend WithEvents srchTroubles As CAIRS.GridSearchControl
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
