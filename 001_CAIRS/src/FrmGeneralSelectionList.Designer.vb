<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGeneralSelectionList
    Inherits FrmGenericListDetails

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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("5ee98014-f437-485e-a18e-1119853b5ef4"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f1783684-edde-4978-bff2-741378242e98"), New System.Guid("87caa2ee-8661-48ce-b1c8-7445a31118d0"), 0, New System.Guid("5ee98014-f437-485e-a18e-1119853b5ef4"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("ba4dbc4b-403c-4297-a971-5d68f9630d27"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("31886dc3-4c92-4108-b58d-2eb6b66b96bf"), New System.Guid("b668236c-0131-473e-9d54-3c04c636a4fe"), 0, New System.Guid("ba4dbc4b-403c-4297-a971-5d68f9630d27"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("87caa2ee-8661-48ce-b1c8-7445a31118d0"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("b668236c-0131-473e-9d54-3c04c636a4fe"))
        Me.grpSelected = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdSelected = New CAIRS.GridControl()
        Me.srchSelected = New CAIRS.GridSearchControl()
        Me.grpSearch = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdSearchComponents = New CAIRS.GridControl()
        Me.srchSearchComponent = New CAIRS.GridSearchControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmComponentsForPMJUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmComponentsForPMJUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmComponentsForPMJUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmComponentsForPMJUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmComponentsForPMJAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSelected.SuspendLayout()
        CType(Me.grpSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSearch.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSelected
        '
        Me.grpSelected.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoftDouble
        Me.grpSelected.Controls.Add(Me.grdSelected)
        Me.grpSelected.Controls.Add(Me.srchSelected)
        Me.grpSelected.Location = New System.Drawing.Point(0, 19)
        Me.grpSelected.Name = "grpSelected"
        Me.grpSelected.Size = New System.Drawing.Size(1004, 211)
        Me.grpSelected.TabIndex = 0
        Me.grpSelected.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdSelected
        '
        Me.grdSelected.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSelected.Location = New System.Drawing.Point(1, 35)
        Me.grdSelected.Name = "grdSelected"
        Me.grdSelected.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdSelected.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdSelected.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSelected.Size = New System.Drawing.Size(1002, 175)
        Me.grdSelected.TabIndex = 20
        '
        'srchSelected
        '
        Me.srchSelected.BackColor = System.Drawing.SystemColors.Control
        Me.srchSelected.BannerImage = Nothing
        Me.srchSelected.BannerLabelText = "Selected Components"
        Me.srchSelected.CustomLinkText = "Next"
        Me.srchSelected.CustomLinkVisible = False
        Me.srchSelected.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchSelected.InitialSearchText = "Search"
        Me.srchSelected.Location = New System.Drawing.Point(1, 0)
        Me.srchSelected.Name = "srchSelected"
        Me.srchSelected.ShowSearchOptions = False
        Me.srchSelected.Size = New System.Drawing.Size(1002, 35)
        Me.srchSelected.TabIndex = 21
        Me.srchSelected.Visible = False
        '
        'grpSearch
        '
        Me.grpSearch.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoftDouble
        Me.grpSearch.Controls.Add(Me.grdSearchComponents)
        Me.grpSearch.Controls.Add(Me.srchSearchComponent)
        Me.grpSearch.Location = New System.Drawing.Point(0, 19)
        Me.grpSearch.Name = "grpSearch"
        Me.grpSearch.Size = New System.Drawing.Size(1004, 355)
        Me.grpSearch.TabIndex = 22
        Me.grpSearch.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdSearchComponents
        '
        Me.grdSearchComponents.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSearchComponents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSearchComponents.Location = New System.Drawing.Point(1, 35)
        Me.grdSearchComponents.Name = "grdSearchComponents"
        Me.grdSearchComponents.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdSearchComponents.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdSearchComponents.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSearchComponents.Size = New System.Drawing.Size(1002, 319)
        Me.grdSearchComponents.TabIndex = 20
        '
        'srchSearchComponent
        '
        Me.srchSearchComponent.BackColor = System.Drawing.SystemColors.Control
        Me.srchSearchComponent.BannerImage = Nothing
        Me.srchSearchComponent.BannerLabelText = "Search Components"
        Me.srchSearchComponent.CustomLinkText = "Next"
        Me.srchSearchComponent.CustomLinkVisible = False
        Me.srchSearchComponent.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchSearchComponent.InitialSearchText = "Search"
        Me.srchSearchComponent.Location = New System.Drawing.Point(1, 0)
        Me.srchSearchComponent.Name = "srchSearchComponent"
        Me.srchSearchComponent.ShowSearchOptions = False
        Me.srchSearchComponent.Size = New System.Drawing.Size(1002, 35)
        Me.srchSearchComponent.TabIndex = 21
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Tabs
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("ba4dbc4b-403c-4297-a971-5d68f9630d27")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1237, 147)
        DockableControlPane1.Control = Me.grpSelected
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(157, 50, 546, 166)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "Selected Components"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane1.Size = New System.Drawing.Size(1004, 230)
        DockAreaPane2.DockedBefore = New System.Guid("87caa2ee-8661-48ce-b1c8-7445a31118d0")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1315, 649)
        DockableControlPane2.Control = Me.grpSearch
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 19, 901, 562)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Search Components"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2})
        DockAreaPane2.Size = New System.Drawing.Size(1004, 374)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(901, 270)
        DockAreaPane3.DockedBefore = New System.Guid("b668236c-0131-473e-9d54-3c04c636a4fe")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1237, 147)
        DockAreaPane3.Size = New System.Drawing.Size(901, 578)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(901, 172)
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1315, 649)
        DockAreaPane4.Size = New System.Drawing.Size(720, 270)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.TranslucentDragWindow
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.MaxColumns
        Me.UltraDockManager1.ShowCloseButton = False
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2008
        '
        '_FrmComponentsForPMJUnpinnedTabAreaLeft
        '
        Me._FrmComponentsForPMJUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmComponentsForPMJUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmComponentsForPMJUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmComponentsForPMJUnpinnedTabAreaLeft.Name = "_FrmComponentsForPMJUnpinnedTabAreaLeft"
        Me._FrmComponentsForPMJUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmComponentsForPMJUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 532)
        Me._FrmComponentsForPMJUnpinnedTabAreaLeft.TabIndex = 2
        '
        '_FrmComponentsForPMJUnpinnedTabAreaRight
        '
        Me._FrmComponentsForPMJUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmComponentsForPMJUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmComponentsForPMJUnpinnedTabAreaRight.Location = New System.Drawing.Point(774, 0)
        Me._FrmComponentsForPMJUnpinnedTabAreaRight.Name = "_FrmComponentsForPMJUnpinnedTabAreaRight"
        Me._FrmComponentsForPMJUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmComponentsForPMJUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 532)
        Me._FrmComponentsForPMJUnpinnedTabAreaRight.TabIndex = 3
        '
        '_FrmComponentsForPMJUnpinnedTabAreaTop
        '
        Me._FrmComponentsForPMJUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmComponentsForPMJUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmComponentsForPMJUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmComponentsForPMJUnpinnedTabAreaTop.Name = "_FrmComponentsForPMJUnpinnedTabAreaTop"
        Me._FrmComponentsForPMJUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmComponentsForPMJUnpinnedTabAreaTop.Size = New System.Drawing.Size(774, 0)
        Me._FrmComponentsForPMJUnpinnedTabAreaTop.TabIndex = 4
        '
        '_FrmComponentsForPMJUnpinnedTabAreaBottom
        '
        Me._FrmComponentsForPMJUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmComponentsForPMJUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmComponentsForPMJUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 532)
        Me._FrmComponentsForPMJUnpinnedTabAreaBottom.Name = "_FrmComponentsForPMJUnpinnedTabAreaBottom"
        Me._FrmComponentsForPMJUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmComponentsForPMJUnpinnedTabAreaBottom.Size = New System.Drawing.Size(774, 0)
        Me._FrmComponentsForPMJUnpinnedTabAreaBottom.TabIndex = 5
        '
        '_FrmComponentsForPMJAutoHideControl
        '
        Me._FrmComponentsForPMJAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmComponentsForPMJAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmComponentsForPMJAutoHideControl.Name = "_FrmComponentsForPMJAutoHideControl"
        Me._FrmComponentsForPMJAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmComponentsForPMJAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmComponentsForPMJAutoHideControl.TabIndex = 6
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpSelected)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(1004, 230)
        Me.DockableWindow1.TabIndex = 21
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(1004, 235)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 235)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(1004, 374)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpSearch)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(1004, 374)
        Me.DockableWindow2.TabIndex = 22
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 235)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(901, 578)
        Me.WindowDockingArea4.TabIndex = 22
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(720, 270)
        Me.WindowDockingArea5.TabIndex = 23
        '
        'FrmGeneralSelectionList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1004, 632)
        Me.Controls.Add(Me._FrmComponentsForPMJAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmGeneralSelectionList"
        Me.Text = "Component Association"
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me._FrmComponentsForPMJAutoHideControl, 0)
        CType(Me.grpSelected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSelected.ResumeLayout(False)
        CType(Me.grpSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSearch.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpSelected As Infragistics.Win.Misc.UltraGroupBox
    Private WithEvents grdSelected As CAIRS.GridControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmComponentsForPMJUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmComponentsForPMJUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmComponentsForPMJUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmComponentsForPMJUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmComponentsForPMJAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Private WithEvents srchSelected As CAIRS.GridSearchControl
    Friend WithEvents grpSearch As Infragistics.Win.Misc.UltraGroupBox
    Private WithEvents grdSearchComponents As CAIRS.GridControl
    Private WithEvents srchSearchComponent As CAIRS.GridSearchControl
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
