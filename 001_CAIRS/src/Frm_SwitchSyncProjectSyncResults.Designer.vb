<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SwitchSyncProjectSyncResults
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("8049d427-e1d7-472b-9465-4f5c5ff31233"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("80817fe2-6f19-4cd6-a12b-397e2d569ffe"), New System.Guid("04714542-d8ba-40ba-8ec9-32d5bfb16ec8"), 0, New System.Guid("8049d427-e1d7-472b-9465-4f5c5ff31233"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("71b91c2d-7a93-4fb7-be5e-91e6c8046ce7"), New System.Guid("0a573b5c-3eac-4d02-812c-d4bcee1f7f26"), 0, New System.Guid("8049d427-e1d7-472b-9465-4f5c5ff31233"), 0)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("fdadaca9-5e25-457f-aad8-ba649edba81a"), New System.Guid("b4438fdd-c7fe-4da6-a820-15e23b55df60"), 0, New System.Guid("8049d427-e1d7-472b-9465-4f5c5ff31233"), 0)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("9cc9d873-2869-4687-8afb-519ea461507c"), New System.Guid("972efd88-89ca-43f1-90c3-b85d19114457"), 0, New System.Guid("8049d427-e1d7-472b-9465-4f5c5ff31233"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("0a573b5c-3eac-4d02-812c-d4bcee1f7f26"))
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("972efd88-89ca-43f1-90c3-b85d19114457"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("b4438fdd-c7fe-4da6-a820-15e23b55df60"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("04714542-d8ba-40ba-8ec9-32d5bfb16ec8"))
        Me.grpOutOfSync = New Infragistics.Win.Misc.UltraGroupBox()
        Me.outOfSyncGrid = New CAIRS.GridControl()
        Me.GridSearchControl1 = New CAIRS.GridSearchControl()
        Me.txtInputRecordNew = New System.Windows.Forms.TextBox()
        Me.btnSyncOutOfSyncNew = New System.Windows.Forms.Button()
        Me.btnSyncOutOfSyncInputNew = New System.Windows.Forms.Button()
        Me.grpNotInSwitch = New Infragistics.Win.Misc.UltraGroupBox()
        Me.notInSwitchGrid = New CAIRS.GridControl()
        Me.GridSearchControl4 = New CAIRS.GridSearchControl()
        Me.txtNotInSwitchRecordNew = New System.Windows.Forms.TextBox()
        Me.btnSyncNotInSwitchNew = New System.Windows.Forms.Button()
        Me.btnSyncNotInSwitchInputNew = New System.Windows.Forms.Button()
        Me.grpUnableToSync = New Infragistics.Win.Misc.UltraGroupBox()
        Me.unableToSyncGrid = New CAIRS.GridControl()
        Me.grpInSync = New Infragistics.Win.Misc.UltraGroupBox()
        Me.inSyncGrid = New CAIRS.GridControl()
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
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpOutOfSync, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOutOfSync.SuspendLayout()
        Me.GridSearchControl1.SuspendLayout()
        CType(Me.grpNotInSwitch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNotInSwitch.SuspendLayout()
        Me.GridSearchControl4.SuspendLayout()
        CType(Me.grpUnableToSync, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUnableToSync.SuspendLayout()
        CType(Me.grpInSync, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInSync.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.WindowDockingArea9.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpOutOfSync
        '
        Me.grpOutOfSync.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.UseWindowsStyle
        Me.grpOutOfSync.Controls.Add(Me.outOfSyncGrid)
        Me.grpOutOfSync.Controls.Add(Me.GridSearchControl1)
        Me.grpOutOfSync.Location = New System.Drawing.Point(0, 18)
        Me.grpOutOfSync.Name = "grpOutOfSync"
        Me.grpOutOfSync.Size = New System.Drawing.Size(1263, 449)
        Me.grpOutOfSync.TabIndex = 27
        Me.grpOutOfSync.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'outOfSyncGrid
        '
        Me.outOfSyncGrid.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.outOfSyncGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.outOfSyncGrid.Location = New System.Drawing.Point(2, 37)
        Me.outOfSyncGrid.Name = "outOfSyncGrid"
        Me.outOfSyncGrid.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.outOfSyncGrid.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.outOfSyncGrid.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.outOfSyncGrid.Size = New System.Drawing.Size(1259, 410)
        Me.outOfSyncGrid.TabIndex = 1
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.BackColor = System.Drawing.SystemColors.Control
        Me.GridSearchControl1.BannerImage = Nothing
        Me.GridSearchControl1.BannerLabelText = "Out of Sync"
        Me.GridSearchControl1.Controls.Add(Me.btnSyncOutOfSyncInputNew)
        Me.GridSearchControl1.Controls.Add(Me.btnSyncOutOfSyncNew)
        Me.GridSearchControl1.Controls.Add(Me.txtInputRecordNew)
        Me.GridSearchControl1.CustomLinkText = "Next"
        Me.GridSearchControl1.CustomLinkVisible = False
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.Location = New System.Drawing.Point(2, 3)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.ShowSearchOptions = False
        Me.GridSearchControl1.Size = New System.Drawing.Size(1259, 34)
        Me.GridSearchControl1.TabIndex = 0
        '
        'txtInputRecordNew
        '
        Me.txtInputRecordNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInputRecordNew.Location = New System.Drawing.Point(943, 6)
        Me.txtInputRecordNew.Name = "txtInputRecordNew"
        Me.txtInputRecordNew.Size = New System.Drawing.Size(100, 20)
        Me.txtInputRecordNew.TabIndex = 3
        '
        'btnSyncOutOfSyncNew
        '
        Me.btnSyncOutOfSyncNew.Location = New System.Drawing.Point(128, 8)
        Me.btnSyncOutOfSyncNew.Name = "btnSyncOutOfSyncNew"
        Me.btnSyncOutOfSyncNew.Size = New System.Drawing.Size(164, 23)
        Me.btnSyncOutOfSyncNew.TabIndex = 2
        Me.btnSyncOutOfSyncNew.Text = "Sync Out of Sync Records"
        Me.btnSyncOutOfSyncNew.UseVisualStyleBackColor = True
        '
        'btnSyncOutOfSyncInputNew
        '
        Me.btnSyncOutOfSyncInputNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSyncOutOfSyncInputNew.Location = New System.Drawing.Point(1061, 4)
        Me.btnSyncOutOfSyncInputNew.Name = "btnSyncOutOfSyncInputNew"
        Me.btnSyncOutOfSyncInputNew.Size = New System.Drawing.Size(176, 23)
        Me.btnSyncOutOfSyncInputNew.TabIndex = 2
        Me.btnSyncOutOfSyncInputNew.Text = "Button1"
        Me.btnSyncOutOfSyncInputNew.UseVisualStyleBackColor = True
        '
        'grpNotInSwitch
        '
        Me.grpNotInSwitch.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.UseWindowsStyle
        Me.grpNotInSwitch.Controls.Add(Me.notInSwitchGrid)
        Me.grpNotInSwitch.Controls.Add(Me.GridSearchControl4)
        Me.grpNotInSwitch.Location = New System.Drawing.Point(0, 18)
        Me.grpNotInSwitch.Name = "grpNotInSwitch"
        Me.grpNotInSwitch.Size = New System.Drawing.Size(1263, 449)
        Me.grpNotInSwitch.TabIndex = 30
        Me.grpNotInSwitch.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'notInSwitchGrid
        '
        Me.notInSwitchGrid.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.notInSwitchGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.notInSwitchGrid.Location = New System.Drawing.Point(2, 37)
        Me.notInSwitchGrid.Name = "notInSwitchGrid"
        Me.notInSwitchGrid.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.notInSwitchGrid.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.notInSwitchGrid.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.notInSwitchGrid.Size = New System.Drawing.Size(1259, 410)
        Me.notInSwitchGrid.TabIndex = 4
        '
        'GridSearchControl4
        '
        Me.GridSearchControl4.BackColor = System.Drawing.SystemColors.Control
        Me.GridSearchControl4.BannerImage = Nothing
        Me.GridSearchControl4.BannerLabelText = "Not In Switch"
        Me.GridSearchControl4.Controls.Add(Me.btnSyncNotInSwitchInputNew)
        Me.GridSearchControl4.Controls.Add(Me.btnSyncNotInSwitchNew)
        Me.GridSearchControl4.Controls.Add(Me.txtNotInSwitchRecordNew)
        Me.GridSearchControl4.CustomLinkText = "Next"
        Me.GridSearchControl4.CustomLinkVisible = False
        Me.GridSearchControl4.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl4.InitialSearchText = "Search"
        Me.GridSearchControl4.Location = New System.Drawing.Point(2, 3)
        Me.GridSearchControl4.Name = "GridSearchControl4"
        Me.GridSearchControl4.ShowSearchOptions = False
        Me.GridSearchControl4.Size = New System.Drawing.Size(1259, 34)
        Me.GridSearchControl4.TabIndex = 3
        '
        'txtNotInSwitchRecordNew
        '
        Me.txtNotInSwitchRecordNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNotInSwitchRecordNew.Location = New System.Drawing.Point(943, 7)
        Me.txtNotInSwitchRecordNew.Name = "txtNotInSwitchRecordNew"
        Me.txtNotInSwitchRecordNew.Size = New System.Drawing.Size(100, 20)
        Me.txtNotInSwitchRecordNew.TabIndex = 3
        '
        'btnSyncNotInSwitchNew
        '
        Me.btnSyncNotInSwitchNew.Location = New System.Drawing.Point(128, 8)
        Me.btnSyncNotInSwitchNew.Name = "btnSyncNotInSwitchNew"
        Me.btnSyncNotInSwitchNew.Size = New System.Drawing.Size(164, 23)
        Me.btnSyncNotInSwitchNew.TabIndex = 2
        Me.btnSyncNotInSwitchNew.Text = "Sync Not in Switch Records"
        Me.btnSyncNotInSwitchNew.UseVisualStyleBackColor = True
        '
        'btnSyncNotInSwitchInputNew
        '
        Me.btnSyncNotInSwitchInputNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSyncNotInSwitchInputNew.Location = New System.Drawing.Point(1061, 5)
        Me.btnSyncNotInSwitchInputNew.Name = "btnSyncNotInSwitchInputNew"
        Me.btnSyncNotInSwitchInputNew.Size = New System.Drawing.Size(176, 23)
        Me.btnSyncNotInSwitchInputNew.TabIndex = 2
        Me.btnSyncNotInSwitchInputNew.Text = "Button1"
        Me.btnSyncNotInSwitchInputNew.UseVisualStyleBackColor = True
        '
        'grpUnableToSync
        '
        Me.grpUnableToSync.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.UseWindowsStyle
        Me.grpUnableToSync.Controls.Add(Me.unableToSyncGrid)
        Me.grpUnableToSync.Location = New System.Drawing.Point(0, 18)
        Me.grpUnableToSync.Name = "grpUnableToSync"
        Me.grpUnableToSync.Size = New System.Drawing.Size(1263, 449)
        Me.grpUnableToSync.TabIndex = 29
        Me.grpUnableToSync.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'unableToSyncGrid
        '
        Me.unableToSyncGrid.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.unableToSyncGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.unableToSyncGrid.Location = New System.Drawing.Point(2, 3)
        Me.unableToSyncGrid.Name = "unableToSyncGrid"
        Me.unableToSyncGrid.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.unableToSyncGrid.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.unableToSyncGrid.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.unableToSyncGrid.Size = New System.Drawing.Size(1259, 444)
        Me.unableToSyncGrid.TabIndex = 3
        '
        'grpInSync
        '
        Me.grpInSync.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.UseWindowsStyle
        Me.grpInSync.Controls.Add(Me.inSyncGrid)
        Me.grpInSync.Location = New System.Drawing.Point(0, 18)
        Me.grpInSync.Name = "grpInSync"
        Me.grpInSync.Size = New System.Drawing.Size(1263, 449)
        Me.grpInSync.TabIndex = 28
        Me.grpInSync.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'inSyncGrid
        '
        Me.inSyncGrid.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.inSyncGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.inSyncGrid.Location = New System.Drawing.Point(2, 3)
        Me.inSyncGrid.Name = "inSyncGrid"
        Me.inSyncGrid.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.inSyncGrid.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.inSyncGrid.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.inSyncGrid.Size = New System.Drawing.Size(1259, 444)
        Me.inSyncGrid.TabIndex = 3
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.GroupPane
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane1.DockedBefore = New System.Guid("0a573b5c-3eac-4d02-812c-d4bcee1f7f26")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1652, 93)
        DockableControlPane1.Control = Me.grpInSync
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(130, 166, 628, 234)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "In Sync"
        DockableControlPane2.Control = Me.grpOutOfSync
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(116, 0, 787, 234)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Out Of Sync"
        DockableControlPane3.Control = Me.grpUnableToSync
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(75, 174, 861, 278)
        DockableControlPane3.Size = New System.Drawing.Size(100, 100)
        DockableControlPane3.Text = "Unable To Sync"
        DockableControlPane4.Control = Me.grpNotInSwitch
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(311, 182, 590, 234)
        DockableControlPane4.Size = New System.Drawing.Size(100, 63)
        DockableControlPane4.Text = "Not In Switch"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2, DockableControlPane3, DockableControlPane4})
        DockAreaPane1.Size = New System.Drawing.Size(1263, 491)
        DockAreaPane1.UnfilledSize = New System.Drawing.Size(1263, 120)
        DockAreaPane2.DockedBefore = New System.Guid("972efd88-89ca-43f1-90c3-b85d19114457")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1652, 93)
        DockAreaPane2.Size = New System.Drawing.Size(871, 224)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(1361, 140)
        DockAreaPane3.DockedBefore = New System.Guid("b4438fdd-c7fe-4da6-a820-15e23b55df60")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1575, 134)
        DockAreaPane3.Size = New System.Drawing.Size(871, 210)
        DockAreaPane4.DockedBefore = New System.Guid("04714542-d8ba-40ba-8ec9-32d5bfb16ec8")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1491, 174)
        DockAreaPane4.Size = New System.Drawing.Size(935, 238)
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1621, 285)
        DockAreaPane5.Size = New System.Drawing.Size(765, 274)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(1361, 238)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.TransparentUI
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.ExactPercentInTarget
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Office2007Ribbon
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 491)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1263, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 491)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1263, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 24
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 491)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1263, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 25
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 26
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpOutOfSync)
        Me.DockableWindow1.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(1263, 469)
        Me.DockableWindow1.TabIndex = 28
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpNotInSwitch)
        Me.DockableWindow2.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(1263, 469)
        Me.DockableWindow2.TabIndex = 30
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpUnableToSync)
        Me.DockableWindow3.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(1263, 469)
        Me.DockableWindow3.TabIndex = 29
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpInSync)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(1263, 469)
        Me.DockableWindow4.TabIndex = 27
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea9.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea9.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea9.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(1263, 491)
        Me.WindowDockingArea9.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(871, 224)
        Me.WindowDockingArea1.TabIndex = 35
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(871, 210)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(935, 238)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(765, 274)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'Frm_SwitchSyncProjectSyncResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1263, 514)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea9)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Name = "Frm_SwitchSyncProjectSyncResults"
        Me.Text = "Frm_ImportSourceDataDetails"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea9, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpOutOfSync, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOutOfSync.ResumeLayout(False)
        Me.GridSearchControl1.ResumeLayout(False)
        Me.GridSearchControl1.PerformLayout()
        CType(Me.grpNotInSwitch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNotInSwitch.ResumeLayout(False)
        Me.GridSearchControl4.ResumeLayout(False)
        Me.GridSearchControl4.PerformLayout()
        CType(Me.grpUnableToSync, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUnableToSync.ResumeLayout(False)
        CType(Me.grpInSync, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInSync.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.WindowDockingArea9.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpNotInSwitch As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpUnableToSync As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpInSync As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpOutOfSync As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents outOfSyncGrid As CAIRS.GridControl
    Friend WithEvents GridSearchControl1 As CAIRS.GridSearchControl
    Friend WithEvents btnSyncOutOfSyncInputNew As System.Windows.Forms.Button
    Friend WithEvents btnSyncOutOfSyncNew As System.Windows.Forms.Button
    Friend WithEvents txtInputRecordNew As System.Windows.Forms.TextBox
    Friend WithEvents notInSwitchGrid As CAIRS.GridControl
    Friend WithEvents GridSearchControl4 As CAIRS.GridSearchControl
    Friend WithEvents btnSyncNotInSwitchInputNew As System.Windows.Forms.Button
    Friend WithEvents btnSyncNotInSwitchNew As System.Windows.Forms.Button
    Friend WithEvents txtNotInSwitchRecordNew As System.Windows.Forms.TextBox
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents unableToSyncGrid As CAIRS.GridControl
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents inSyncGrid As CAIRS.GridControl
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
