<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProfileMenuActionListDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("cf017bb7-f9bf-4c85-8890-4b5678973a2e"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("30d487cd-d6f4-4fb9-8a4b-104f9ea6378d"), New System.Guid("ea08ff8d-28ac-4e67-8847-8bac8df04e0c"), 0, New System.Guid("cf017bb7-f9bf-4c85-8890-4b5678973a2e"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("dbf5420e-6d72-42f8-be5a-f70e83a30fcc"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("378053e6-44a1-46c4-a14c-0040b2a3e8a3"), New System.Guid("f1320d63-0efa-4317-a69b-5c5e13c91663"), -1, New System.Guid("dbf5420e-6d72-42f8-be5a-f70e83a30fcc"), -1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("db716ea2-5bde-49da-b090-a5e509bbb3a0"), New System.Guid("2913e304-3d85-441f-8a0a-670c1188d7b7"), -1, New System.Guid("dbf5420e-6d72-42f8-be5a-f70e83a30fcc"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("2913e304-3d85-441f-8a0a-670c1188d7b7"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("ea08ff8d-28ac-4e67-8847-8bac8df04e0c"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("f1320d63-0efa-4317-a69b-5c5e13c91663"))
        Me.grdMenu = New CAIRS.GridMultiEditControl()
        Me.grpActions = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdActions = New CAIRS.GridMultiEditControl()
        Me.optSetActionView = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.grdRelatedMenuItems = New CAIRS.GridControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmProfileMenuActionListDetailAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpActions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpActions.SuspendLayout()
        CType(Me.optSetActionView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.WindowDockingArea4.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdMenu
        '
        Me.grdMenu.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdMenu.EditAllExpanded = False
        Me.grdMenu.EditAllExpandedSize = New System.Drawing.Size(317, 76)
        Me.grdMenu.Location = New System.Drawing.Point(0, 19)
        Me.grdMenu.Name = "grdMenu"
        Me.grdMenu.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdMenu.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdMenu.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdMenu.Size = New System.Drawing.Size(317, 528)
        Me.grdMenu.TabIndex = 5
        '
        'grpActions
        '
        Me.grpActions.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2007PrimaryBorder
        Me.grpActions.Controls.Add(Me.grdActions)
        Me.grpActions.Controls.Add(Me.optSetActionView)
        Me.grpActions.Location = New System.Drawing.Point(0, 19)
        Me.grpActions.Name = "grpActions"
        Me.grpActions.Size = New System.Drawing.Size(643, 346)
        Me.grpActions.TabIndex = 5
        Me.grpActions.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdActions
        '
        Me.grdActions.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdActions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdActions.EditAllExpanded = False
        Me.grdActions.EditAllExpandedSize = New System.Drawing.Size(641, 138)
        Me.grdActions.Location = New System.Drawing.Point(1, 22)
        Me.grdActions.Name = "grdActions"
        Me.grdActions.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Me.grdActions.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Me.grdActions.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdActions.Size = New System.Drawing.Size(641, 323)
        Me.grdActions.TabIndex = 8
        '
        'optSetActionView
        '
        Me.optSetActionView.BackColor = System.Drawing.Color.Transparent
        Me.optSetActionView.BackColorInternal = System.Drawing.Color.Transparent
        Me.optSetActionView.Dock = System.Windows.Forms.DockStyle.Top
        Me.optSetActionView.GlyphInfo = Infragistics.Win.UIElementDrawParams.Office2007RadioButtonGlyphInfo
        Me.optSetActionView.Location = New System.Drawing.Point(1, 0)
        Me.optSetActionView.Name = "optSetActionView"
        Me.optSetActionView.Size = New System.Drawing.Size(641, 22)
        Me.optSetActionView.TabIndex = 9
        '
        'grdRelatedMenuItems
        '
        Me.grdRelatedMenuItems.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRelatedMenuItems.Location = New System.Drawing.Point(0, 19)
        Me.grdRelatedMenuItems.Name = "grdRelatedMenuItems"
        Me.grdRelatedMenuItems.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdRelatedMenuItems.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdRelatedMenuItems.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRelatedMenuItems.Size = New System.Drawing.Size(643, 158)
        Me.grdRelatedMenuItems.TabIndex = 7
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.HeaderAndCaption
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("dbf5420e-6d72-42f8-be5a-f70e83a30fcc")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1200, 417)
        DockableControlPane1.Control = Me.grdMenu
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(23, 12, 289, 530)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "Menu privileges"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane1.Size = New System.Drawing.Size(317, 547)
        DockAreaPane2.DockedBefore = New System.Guid("2913e304-3d85-441f-8a0a-670c1188d7b7")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2028, 463)
        DockableControlPane2.Control = Me.grpActions
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 393, 287)
        DockableControlPane2.Size = New System.Drawing.Size(100, 41)
        DockableControlPane2.Text = "Action privileges"
        DockableControlPane3.Control = Me.grdRelatedMenuItems
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 773, 530)
        DockableControlPane3.Size = New System.Drawing.Size(100, 20)
        DockableControlPane3.Text = "Related menus for selected action"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableControlPane3})
        DockAreaPane2.Size = New System.Drawing.Size(643, 547)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(560, 544)
        DockAreaPane3.DockedBefore = New System.Guid("ea08ff8d-28ac-4e67-8847-8bac8df04e0c")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1804, 378)
        DockAreaPane3.Size = New System.Drawing.Size(100, 100)
        DockAreaPane4.DockedBefore = New System.Guid("f1320d63-0efa-4317-a69b-5c5e13c91663")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1200, 417)
        DockAreaPane4.Size = New System.Drawing.Size(317, 572)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(317, 572)
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1629, 362)
        DockAreaPane5.Size = New System.Drawing.Size(523, 345)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.SemiTransparent
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.TraditionalDocking
        Me.UltraDockManager1.ShowCloseButton = False
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.SlantedBack
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007
        '
        '_FrmProfileMenuActionListDetailUnpinnedTabAreaLeft
        '
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaLeft.Name = "_FrmProfileMenuActionListDetailUnpinnedTabAreaLeft"
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 547)
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaLeft.TabIndex = 0
        '
        '_FrmProfileMenuActionListDetailUnpinnedTabAreaRight
        '
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaRight.Location = New System.Drawing.Point(965, 0)
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaRight.Name = "_FrmProfileMenuActionListDetailUnpinnedTabAreaRight"
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 547)
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaRight.TabIndex = 1
        '
        '_FrmProfileMenuActionListDetailUnpinnedTabAreaTop
        '
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaTop.Name = "_FrmProfileMenuActionListDetailUnpinnedTabAreaTop"
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaTop.Size = New System.Drawing.Size(965, 0)
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaTop.TabIndex = 2
        '
        '_FrmProfileMenuActionListDetailUnpinnedTabAreaBottom
        '
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 547)
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaBottom.Name = "_FrmProfileMenuActionListDetailUnpinnedTabAreaBottom"
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaBottom.Size = New System.Drawing.Size(965, 0)
        Me._FrmProfileMenuActionListDetailUnpinnedTabAreaBottom.TabIndex = 3
        '
        '_FrmProfileMenuActionListDetailAutoHideControl
        '
        Me._FrmProfileMenuActionListDetailAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmProfileMenuActionListDetailAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmProfileMenuActionListDetailAutoHideControl.Name = "_FrmProfileMenuActionListDetailAutoHideControl"
        Me._FrmProfileMenuActionListDetailAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmProfileMenuActionListDetailAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmProfileMenuActionListDetailAutoHideControl.TabIndex = 4
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grdMenu)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(317, 547)
        Me.DockableWindow1.TabIndex = 5
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(322, 547)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(322, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(643, 547)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpActions)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(643, 365)
        Me.DockableWindow3.TabIndex = 6
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grdRelatedMenuItems)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 370)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(643, 177)
        Me.DockableWindow2.TabIndex = 7
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(322, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea1.TabIndex = 8
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(317, 572)
        Me.WindowDockingArea2.TabIndex = 9
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(523, 345)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'FrmProfileMenuActionListDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(965, 547)
        Me.Controls.Add(Me._FrmProfileMenuActionListDetailAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea4)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me._FrmProfileMenuActionListDetailUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmProfileMenuActionListDetailUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmProfileMenuActionListDetailUnpinnedTabAreaLeft)
        Me.Controls.Add(Me._FrmProfileMenuActionListDetailUnpinnedTabAreaRight)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmProfileMenuActionListDetail"
        Me.Text = "FrmProfileMenuActionListDetail"
        CType(Me.grpActions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpActions.ResumeLayout(False)
        CType(Me.optSetActionView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.WindowDockingArea4.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmProfileMenuActionListDetailUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmProfileMenuActionListDetailUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmProfileMenuActionListDetailUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmProfileMenuActionListDetailUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmProfileMenuActionListDetailAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents grdMenu As CAIRS.GridMultiEditControl
    Friend WithEvents grdActions As CAIRS.GridMultiEditControl
    Friend WithEvents grdRelatedMenuItems As CAIRS.GridControl
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpActions As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents optSetActionView As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
