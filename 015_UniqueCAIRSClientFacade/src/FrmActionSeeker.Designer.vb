<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmActionSeeker
    Inherits System.Windows.Forms.Form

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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("cf7c4bb3-805d-41ac-9293-a4d3a99e39b7"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("295e3f92-6434-4449-b7fb-464f76660d16"), New System.Guid("d3dc785e-292f-4f53-8347-8685d2cf6808"), 0, New System.Guid("cf7c4bb3-805d-41ac-9293-a4d3a99e39b7"), 0)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("599ae0c5-4fe0-479c-913f-ce0c579a9e67"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("598962e8-d514-4a5c-8365-30d24eb931e1"), New System.Guid("aca75087-8847-49e7-95e4-cb0d74f2462e"), 0, New System.Guid("599ae0c5-4fe0-479c-913f-ce0c579a9e67"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("aca75087-8847-49e7-95e4-cb0d74f2462e"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("d3dc785e-292f-4f53-8347-8685d2cf6808"))
        Me.grpAction = New Infragistics.Win.Misc.UltraGroupBox()
        Me.tvActions = New System.Windows.Forms.TreeView()
        Me.chkShowMissingActionErrors = New System.Windows.Forms.CheckBox()
        Me.grpValue = New Infragistics.Win.Misc.UltraGroupBox()
        Me.btnCopyValue = New System.Windows.Forms.Button()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.txtActionsCalled = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebugToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisableOrderCacheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearAllAndResetTimerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SentBytesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReceivedBytesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllBytesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MetricsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartTimerOnNextActionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmActionSeekerUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmActionSeekerUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmActionSeekerUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmActionSeekerUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmActionSeekerAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.stbInfo = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpAction, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAction.SuspendLayout()
        CType(Me.grpValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpValue.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea4.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAction
        '
        Me.grpAction.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2007Ribbon
        Me.grpAction.Controls.Add(Me.tvActions)
        Me.grpAction.Controls.Add(Me.chkShowMissingActionErrors)
        Me.grpAction.Controls.Add(Me.txtActionsCalled)
        Me.grpAction.Location = New System.Drawing.Point(0, 18)
        Me.grpAction.Name = "grpAction"
        Me.grpAction.Size = New System.Drawing.Size(855, 388)
        Me.grpAction.TabIndex = 17
        Me.grpAction.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'tvActions
        '
        Me.tvActions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvActions.Location = New System.Drawing.Point(5, 6)
        Me.tvActions.Name = "tvActions"
        Me.tvActions.Size = New System.Drawing.Size(845, 354)
        Me.tvActions.TabIndex = 7
        '
        'chkShowMissingActionErrors
        '
        Me.chkShowMissingActionErrors.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowMissingActionErrors.AutoSize = True
        Me.chkShowMissingActionErrors.BackColor = System.Drawing.Color.Transparent
        Me.chkShowMissingActionErrors.Location = New System.Drawing.Point(5, 366)
        Me.chkShowMissingActionErrors.Name = "chkShowMissingActionErrors"
        Me.chkShowMissingActionErrors.Size = New System.Drawing.Size(276, 17)
        Me.chkShowMissingActionErrors.TabIndex = 10
        Me.chkShowMissingActionErrors.Text = "Show Actions not included in menu security definition"
        Me.chkShowMissingActionErrors.UseVisualStyleBackColor = False
        '
        'grpValue
        '
        Me.grpValue.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2007Ribbon
        Me.grpValue.Controls.Add(Me.btnCopyValue)
        Me.grpValue.Controls.Add(Me.txtValue)
        Me.grpValue.Location = New System.Drawing.Point(0, 18)
        Me.grpValue.Name = "grpValue"
        Me.grpValue.Size = New System.Drawing.Size(855, 114)
        Me.grpValue.TabIndex = 18
        Me.grpValue.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'btnCopyValue
        '
        Me.btnCopyValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCopyValue.Location = New System.Drawing.Point(5, 84)
        Me.btnCopyValue.Name = "btnCopyValue"
        Me.btnCopyValue.Size = New System.Drawing.Size(74, 23)
        Me.btnCopyValue.TabIndex = 13
        Me.btnCopyValue.Text = "Copy Value"
        Me.btnCopyValue.UseVisualStyleBackColor = True
        '
        'txtValue
        '
        Me.txtValue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtValue.Location = New System.Drawing.Point(5, 6)
        Me.txtValue.Multiline = True
        Me.txtValue.Name = "txtValue"
        Me.txtValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtValue.Size = New System.Drawing.Size(845, 72)
        Me.txtValue.TabIndex = 12
        '
        'txtActionsCalled
        '
        Me.txtActionsCalled.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtActionsCalled.Location = New System.Drawing.Point(740, 36)
        Me.txtActionsCalled.Multiline = True
        Me.txtActionsCalled.Name = "txtActionsCalled"
        Me.txtActionsCalled.ReadOnly = True
        Me.txtActionsCalled.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtActionsCalled.Size = New System.Drawing.Size(79, 346)
        Me.txtActionsCalled.TabIndex = 1
        Me.txtActionsCalled.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.DebugToolStripMenuItem, Me.ClearToolStripMenuItem, Me.MetricsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(855, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'DebugToolStripMenuItem
        '
        Me.DebugToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisableOrderCacheToolStripMenuItem})
        Me.DebugToolStripMenuItem.Name = "DebugToolStripMenuItem"
        Me.DebugToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.DebugToolStripMenuItem.Text = "&Debug"
        '
        'DisableOrderCacheToolStripMenuItem
        '
        Me.DisableOrderCacheToolStripMenuItem.Name = "DisableOrderCacheToolStripMenuItem"
        Me.DisableOrderCacheToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.DisableOrderCacheToolStripMenuItem.Text = "Disable Order Cache"
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearAllAndResetTimerToolStripMenuItem, Me.AllToolStripMenuItem, Me.ActionsToolStripMenuItem, Me.SentBytesToolStripMenuItem, Me.ReceivedBytesToolStripMenuItem, Me.AllBytesToolStripMenuItem})
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.ClearToolStripMenuItem.Text = "Clear"
        '
        'ClearAllAndResetTimerToolStripMenuItem
        '
        Me.ClearAllAndResetTimerToolStripMenuItem.Name = "ClearAllAndResetTimerToolStripMenuItem"
        Me.ClearAllAndResetTimerToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ClearAllAndResetTimerToolStripMenuItem.Text = "Clear All and Reset Timer"
        '
        'AllToolStripMenuItem
        '
        Me.AllToolStripMenuItem.Name = "AllToolStripMenuItem"
        Me.AllToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.AllToolStripMenuItem.Text = "All (F5)"
        '
        'ActionsToolStripMenuItem
        '
        Me.ActionsToolStripMenuItem.Name = "ActionsToolStripMenuItem"
        Me.ActionsToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ActionsToolStripMenuItem.Text = "Actions"
        '
        'SentBytesToolStripMenuItem
        '
        Me.SentBytesToolStripMenuItem.Name = "SentBytesToolStripMenuItem"
        Me.SentBytesToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.SentBytesToolStripMenuItem.Text = "Sent Bytes"
        '
        'ReceivedBytesToolStripMenuItem
        '
        Me.ReceivedBytesToolStripMenuItem.Name = "ReceivedBytesToolStripMenuItem"
        Me.ReceivedBytesToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ReceivedBytesToolStripMenuItem.Text = "Received Bytes"
        '
        'AllBytesToolStripMenuItem
        '
        Me.AllBytesToolStripMenuItem.Name = "AllBytesToolStripMenuItem"
        Me.AllBytesToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.AllBytesToolStripMenuItem.Text = "All Bytes"
        '
        'MetricsToolStripMenuItem
        '
        Me.MetricsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartTimerOnNextActionToolStripMenuItem})
        Me.MetricsToolStripMenuItem.Name = "MetricsToolStripMenuItem"
        Me.MetricsToolStripMenuItem.Size = New System.Drawing.Size(58, 20)
        Me.MetricsToolStripMenuItem.Text = "&Metrics"
        '
        'StartTimerOnNextActionToolStripMenuItem
        '
        Me.StartTimerOnNextActionToolStripMenuItem.Name = "StartTimerOnNextActionToolStripMenuItem"
        Me.StartTimerOnNextActionToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.StartTimerOnNextActionToolStripMenuItem.Text = "Start Timer on Next Action"
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.VeryFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.AllText
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("599ae0c5-4fe0-479c-913f-ce0c579a9e67")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(781, 516)
        DockableControlPane1.Control = Me.grpValue
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(12, 266, 540, 111)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "Selected Value"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane1.Size = New System.Drawing.Size(855, 132)
        DockAreaPane1.UnfilledSize = New System.Drawing.Size(563, 132)
        DockAreaPane3.DockedBefore = New System.Guid("aca75087-8847-49e7-95e4-cb0d74f2462e")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1729, 198)
        DockableControlPane2.Control = Me.grpAction
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(12, 32, 522, 228)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Server Actions"
        DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2})
        DockAreaPane3.Size = New System.Drawing.Size(855, 406)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(638, 231)
        DockAreaPane2.DockedBefore = New System.Guid("d3dc785e-292f-4f53-8347-8685d2cf6808")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1729, 198)
        DockAreaPane2.Size = New System.Drawing.Size(509, 247)
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(781, 516)
        DockAreaPane4.Size = New System.Drawing.Size(545, 132)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(563, 132)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane3, DockAreaPane2, DockAreaPane4})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.Full
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.OffsetTabs
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Office2007SuperTab
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Flat
        '
        '_FrmActionSeekerUnpinnedTabAreaLeft
        '
        Me._FrmActionSeekerUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmActionSeekerUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmActionSeekerUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 24)
        Me._FrmActionSeekerUnpinnedTabAreaLeft.Name = "_FrmActionSeekerUnpinnedTabAreaLeft"
        Me._FrmActionSeekerUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmActionSeekerUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 543)
        Me._FrmActionSeekerUnpinnedTabAreaLeft.TabIndex = 12
        '
        '_FrmActionSeekerUnpinnedTabAreaRight
        '
        Me._FrmActionSeekerUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmActionSeekerUnpinnedTabAreaRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmActionSeekerUnpinnedTabAreaRight.Location = New System.Drawing.Point(855, 24)
        Me._FrmActionSeekerUnpinnedTabAreaRight.Name = "_FrmActionSeekerUnpinnedTabAreaRight"
        Me._FrmActionSeekerUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmActionSeekerUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 543)
        Me._FrmActionSeekerUnpinnedTabAreaRight.TabIndex = 13
        '
        '_FrmActionSeekerUnpinnedTabAreaTop
        '
        Me._FrmActionSeekerUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmActionSeekerUnpinnedTabAreaTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmActionSeekerUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 24)
        Me._FrmActionSeekerUnpinnedTabAreaTop.Name = "_FrmActionSeekerUnpinnedTabAreaTop"
        Me._FrmActionSeekerUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmActionSeekerUnpinnedTabAreaTop.Size = New System.Drawing.Size(855, 0)
        Me._FrmActionSeekerUnpinnedTabAreaTop.TabIndex = 14
        '
        '_FrmActionSeekerUnpinnedTabAreaBottom
        '
        Me._FrmActionSeekerUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmActionSeekerUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmActionSeekerUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 567)
        Me._FrmActionSeekerUnpinnedTabAreaBottom.Name = "_FrmActionSeekerUnpinnedTabAreaBottom"
        Me._FrmActionSeekerUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmActionSeekerUnpinnedTabAreaBottom.Size = New System.Drawing.Size(855, 0)
        Me._FrmActionSeekerUnpinnedTabAreaBottom.TabIndex = 15
        '
        '_FrmActionSeekerAutoHideControl
        '
        Me._FrmActionSeekerAutoHideControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmActionSeekerAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmActionSeekerAutoHideControl.Name = "_FrmActionSeekerAutoHideControl"
        Me._FrmActionSeekerAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmActionSeekerAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmActionSeekerAutoHideControl.TabIndex = 16
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 24)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(855, 406)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpAction)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(855, 406)
        Me.DockableWindow1.TabIndex = 20
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpValue)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(855, 132)
        Me.DockableWindow2.TabIndex = 19
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 273)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(509, 247)
        Me.WindowDockingArea3.TabIndex = 17
        '
        'stbInfo
        '
        Me.stbInfo.Location = New System.Drawing.Point(0, 567)
        Me.stbInfo.Name = "stbInfo"
        Me.stbInfo.Size = New System.Drawing.Size(855, 23)
        Me.stbInfo.TabIndex = 17
        Me.stbInfo.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(545, 132)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 430)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(855, 137)
        Me.WindowDockingArea4.TabIndex = 18
        '
        'FrmActionSeeker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(855, 590)
        Me.Controls.Add(Me._FrmActionSeekerAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me.WindowDockingArea4)
        Me.Controls.Add(Me._FrmActionSeekerUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmActionSeekerUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmActionSeekerUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmActionSeekerUnpinnedTabAreaLeft)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.stbInfo)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmActionSeeker"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Actions Called"
        CType(Me.grpAction, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAction.ResumeLayout(False)
        Me.grpAction.PerformLayout()
        CType(Me.grpValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpValue.ResumeLayout(False)
        Me.grpValue.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtActionsCalled As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tvActions As System.Windows.Forms.TreeView
    Friend WithEvents AllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SentBytesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReceivedBytesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllBytesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkShowMissingActionErrors As System.Windows.Forms.CheckBox
    Friend WithEvents MetricsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartTimerOnNextActionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DebugToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisableOrderCacheToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearAllAndResetTimerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmActionSeekerAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmActionSeekerUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmActionSeekerUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmActionSeekerUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmActionSeekerUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpAction As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpValue As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents btnCopyValue As System.Windows.Forms.Button
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents stbInfo As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
