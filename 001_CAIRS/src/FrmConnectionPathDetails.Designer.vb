Option Strict On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConnectionPathDetails
  Inherits CAIRS.FrmGenericEditDetails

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
    Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("1b835b29-4e59-4d43-a6b9-4c6716513450"))
    Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("cc499241-0546-427d-a691-86e5985e5829"), New System.Guid("9de47499-fe73-4e78-848f-a782ee46d93d"), 0, New System.Guid("1b835b29-4e59-4d43-a6b9-4c6716513450"), 0)
    Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("8655f863-304b-4947-af74-5cc09febd5e6"), New System.Guid("f0ad4d5f-b2db-4025-9244-d26779561797"), -1, New System.Guid("1b835b29-4e59-4d43-a6b9-4c6716513450"), 0)
    Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("b87ddc4e-34c3-4ecc-93cc-6ace1cfa06b6"))
    Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("2bb4dc22-0d41-4997-9036-5144369cebaa"), New System.Guid("e13d0fb1-1639-45d2-a1f8-b40c901f8ebb"), 0, New System.Guid("b87ddc4e-34c3-4ecc-93cc-6ace1cfa06b6"), 0)
    Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("e13d0fb1-1639-45d2-a1f8-b40c901f8ebb"))
    Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("9de47499-fe73-4e78-848f-a782ee46d93d"))
    Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("f0ad4d5f-b2db-4025-9244-d26779561797"))
    Me.amcSubFormDerived = New CAIRS.AddModifyDisplayControl
    Me.grdAssignmentList = New CAIRS.GridControl
    Me.grpAppearances = New Infragistics.Win.Misc.UltraGroupBox
    Me.grdPathAppearances = New CAIRS.GridControl
    Me.GridSearchControl1 = New CAIRS.GridSearchControl
    Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
    Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
    Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
    Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
    Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
    Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
    Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea
    Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
    Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
    Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
    CType(Me.grpAppearances, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.grpAppearances.SuspendLayout()
    CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.DockableWindow1.SuspendLayout()
    Me.DockableWindow3.SuspendLayout()
    Me.WindowDockingArea5.SuspendLayout()
    Me.DockableWindow2.SuspendLayout()
    Me.WindowDockingArea7.SuspendLayout()
    Me.SuspendLayout()
    '
    'amcSubFormDerived
    '
    Me.amcSubFormDerived.BackColor = System.Drawing.Color.Silver
    Me.amcSubFormDerived.BannerImage = Nothing
    Me.amcSubFormDerived.BannerLabelText = Nothing
    Me.amcSubFormDerived.BannerVisible = False
    Me.amcSubFormDerived.Caption = Nothing
    Me.amcSubFormDerived.DefaultCustomDisplayDataset = Nothing
    Me.amcSubFormDerived.DontRetrieveDropDown = Nothing
    Me.amcSubFormDerived.Location = New System.Drawing.Point(0, 18)
    Me.amcSubFormDerived.ModelState = Nothing
    Me.amcSubFormDerived.Name = "amcSubFormDerived"
    Me.amcSubFormDerived.ShowBannerCaption = False
    Me.amcSubFormDerived.ShowCaption = True
    Me.amcSubFormDerived.ShowCardView = True
    Me.amcSubFormDerived.ShowImageSelectorOnByteField = True
    Me.amcSubFormDerived.Size = New System.Drawing.Size(389, 218)
    Me.amcSubFormDerived.TabIndex = 13
    '
    'grdAssignmentList
    '
    Me.grdAssignmentList.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
    Me.grdAssignmentList.Location = New System.Drawing.Point(0, 18)
    Me.grdAssignmentList.Name = "grdAssignmentList"
    Me.grdAssignmentList.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
    Me.grdAssignmentList.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
    Me.grdAssignmentList.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
    Me.grdAssignmentList.Size = New System.Drawing.Size(617, 218)
    Me.grdAssignmentList.TabIndex = 35
    '
    'grpAppearances
    '
    Me.grpAppearances.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangle
    Me.grpAppearances.Controls.Add(Me.grdPathAppearances)
    Me.grpAppearances.Controls.Add(Me.GridSearchControl1)
    Me.grpAppearances.Location = New System.Drawing.Point(0, 18)
    Me.grpAppearances.Name = "grpAppearances"
    Me.grpAppearances.Size = New System.Drawing.Size(1011, 433)
    Me.grpAppearances.TabIndex = 26
    Me.grpAppearances.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
    '
    'grdPathAppearances
    '
    Me.grdPathAppearances.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
    Me.grdPathAppearances.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grdPathAppearances.Location = New System.Drawing.Point(1, 35)
    Me.grdPathAppearances.Name = "grdPathAppearances"
    Me.grdPathAppearances.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
    Me.grdPathAppearances.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
    Me.grdPathAppearances.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
    Me.grdPathAppearances.Size = New System.Drawing.Size(1009, 397)
    Me.grdPathAppearances.TabIndex = 11
    '
    'GridSearchControl1
    '
    Me.GridSearchControl1.BackColor = System.Drawing.SystemColors.Control
    Me.GridSearchControl1.BannerImage = Nothing
    Me.GridSearchControl1.BannerLabelText = "Pick List"
    Me.GridSearchControl1.CustomLinkText = "Next"
    Me.GridSearchControl1.CustomLinkVisible = False
    Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
    Me.GridSearchControl1.InitialSearchText = "Search"
    Me.GridSearchControl1.Location = New System.Drawing.Point(1, 0)
    Me.GridSearchControl1.Name = "GridSearchControl1"
    Me.GridSearchControl1.Size = New System.Drawing.Size(1009, 35)
    Me.GridSearchControl1.TabIndex = 12
    '
    'UltraDockManager1
    '
    Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.UltraFast
    Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.SmartWithText
    Me.UltraDockManager1.CompressUnpinnedTabs = False
    DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
    DockAreaPane1.DockedBefore = New System.Guid("b87ddc4e-34c3-4ecc-93cc-6ace1cfa06b6")
    DockAreaPane1.FloatingLocation = New System.Drawing.Point(1662, 150)
    DockableControlPane1.Control = Me.amcSubFormDerived
    DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(12, 297, 831, 265)
    DockableControlPane1.Size = New System.Drawing.Size(35, 100)
    DockableControlPane1.Text = "Path Information"
    DockableControlPane2.Control = Me.grdAssignmentList
    DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 11, 453, 264)
    DockableControlPane2.Size = New System.Drawing.Size(57, 100)
    DockableControlPane2.Text = "Telephone / Circuit"
    DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
    DockAreaPane1.SelectedTabIndex = 1
    DockAreaPane1.Size = New System.Drawing.Size(1011, 236)
    DockAreaPane2.DockedBefore = New System.Guid("e13d0fb1-1639-45d2-a1f8-b40c901f8ebb")
    DockAreaPane2.FloatingLocation = New System.Drawing.Point(1569, 698)
    DockableControlPane3.Control = Me.grpAppearances
    DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(49, 273, 687, 272)
    DockableControlPane3.Size = New System.Drawing.Size(100, 100)
    DockableControlPane3.Text = "Path Appearances"
    DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3})
    DockAreaPane2.Size = New System.Drawing.Size(1011, 451)
    DockAreaPane2.UnfilledSize = New System.Drawing.Size(998, 300)
    DockAreaPane3.DockedBefore = New System.Guid("9de47499-fe73-4e78-848f-a782ee46d93d")
    DockAreaPane3.FloatingLocation = New System.Drawing.Point(1569, 698)
    DockAreaPane3.Size = New System.Drawing.Size(626, 215)
    DockAreaPane3.UnfilledSize = New System.Drawing.Size(959, 323)
    DockAreaPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
    DockAreaPane4.DockedBefore = New System.Guid("f0ad4d5f-b2db-4025-9244-d26779561797")
    DockAreaPane4.FloatingLocation = New System.Drawing.Point(1662, 150)
    DockAreaPane4.Size = New System.Drawing.Size(314, 100)
    DockAreaPane4.UnfilledSize = New System.Drawing.Size(955, 100)
    DockAreaPane5.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
    DockAreaPane5.FloatingLocation = New System.Drawing.Point(1733, 287)
    DockAreaPane5.Size = New System.Drawing.Size(271, 205)
    DockAreaPane5.UnfilledSize = New System.Drawing.Size(955, 100)
    Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5})
    Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.Caption
    Me.UltraDockManager1.HostControl = Me
    Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillDockAreas
    Me.UltraDockManager1.ShowCloseButton = False
    Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Office2007Ribbon
    Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VisualStudio2005ToolWindowAlternate
    '
    '_FrmGenericEditDetailsUnpinnedTabAreaLeft
    '
    Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
    Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
    Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
    Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
    Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 692)
    Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
    '
    '_FrmGenericEditDetailsUnpinnedTabAreaRight
    '
    Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
    Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1011, 0)
    Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
    Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
    Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 692)
    Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
    '
    '_FrmGenericEditDetailsUnpinnedTabAreaTop
    '
    Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
    Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
    Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
    Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
    Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1011, 0)
    Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
    '
    '_FrmGenericEditDetailsUnpinnedTabAreaBottom
    '
    Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
    Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 692)
    Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
    Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
    Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1011, 0)
    Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 24
    '
    '_FrmGenericEditDetailsAutoHideControl
    '
    Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
    Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
    Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
    Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
    Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 25
    '
    'DockableWindow1
    '
    Me.DockableWindow1.Controls.Add(Me.amcSubFormDerived)
    Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
    Me.DockableWindow1.Name = "DockableWindow1"
    Me.DockableWindow1.Owner = Me.UltraDockManager1
    Me.DockableWindow1.Size = New System.Drawing.Size(383, 236)
    Me.DockableWindow1.TabIndex = 41
    '
    'DockableWindow3
    '
    Me.DockableWindow3.Controls.Add(Me.grdAssignmentList)
    Me.DockableWindow3.Location = New System.Drawing.Point(388, 0)
    Me.DockableWindow3.Name = "DockableWindow3"
    Me.DockableWindow3.Owner = Me.UltraDockManager1
    Me.DockableWindow3.Size = New System.Drawing.Size(623, 236)
    Me.DockableWindow3.TabIndex = 42
    '
    'WindowDockingArea5
    '
    Me.WindowDockingArea5.Controls.Add(Me.DockableWindow1)
    Me.WindowDockingArea5.Controls.Add(Me.DockableWindow3)
    Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Top
    Me.WindowDockingArea5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 0)
    Me.WindowDockingArea5.Name = "WindowDockingArea5"
    Me.WindowDockingArea5.Owner = Me.UltraDockManager1
    Me.WindowDockingArea5.Size = New System.Drawing.Size(1011, 241)
    Me.WindowDockingArea5.TabIndex = 0
    '
    'DockableWindow2
    '
    Me.DockableWindow2.Controls.Add(Me.grpAppearances)
    Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
    Me.DockableWindow2.Name = "DockableWindow2"
    Me.DockableWindow2.Owner = Me.UltraDockManager1
    Me.DockableWindow2.Size = New System.Drawing.Size(1011, 451)
    Me.DockableWindow2.TabIndex = 43
    '
    'WindowDockingArea7
    '
    Me.WindowDockingArea7.Controls.Add(Me.DockableWindow2)
    Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
    Me.WindowDockingArea7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.WindowDockingArea7.Location = New System.Drawing.Point(0, 241)
    Me.WindowDockingArea7.Name = "WindowDockingArea7"
    Me.WindowDockingArea7.Owner = Me.UltraDockManager1
    Me.WindowDockingArea7.Size = New System.Drawing.Size(1011, 451)
    Me.WindowDockingArea7.TabIndex = 40
    '
    'WindowDockingArea1
    '
    Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.WindowDockingArea1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.WindowDockingArea1.Location = New System.Drawing.Point(8, 8)
    Me.WindowDockingArea1.Name = "WindowDockingArea1"
    Me.WindowDockingArea1.Owner = Me.UltraDockManager1
    Me.WindowDockingArea1.Size = New System.Drawing.Size(626, 215)
    Me.WindowDockingArea1.TabIndex = 0
    '
    'WindowDockingArea2
    '
    Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.WindowDockingArea2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.WindowDockingArea2.Location = New System.Drawing.Point(8, 8)
    Me.WindowDockingArea2.Name = "WindowDockingArea2"
    Me.WindowDockingArea2.Owner = Me.UltraDockManager1
    Me.WindowDockingArea2.Size = New System.Drawing.Size(314, 100)
    Me.WindowDockingArea2.TabIndex = 0
    '
    'WindowDockingArea3
    '
    Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.WindowDockingArea3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
    Me.WindowDockingArea3.Name = "WindowDockingArea3"
    Me.WindowDockingArea3.Owner = Me.UltraDockManager1
    Me.WindowDockingArea3.Size = New System.Drawing.Size(271, 205)
    Me.WindowDockingArea3.TabIndex = 41
    '
    'FrmConnectionPathDetails
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1011, 715)
    Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
    Me.Controls.Add(Me.WindowDockingArea7)
    Me.Controls.Add(Me.WindowDockingArea5)
    Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
    Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
    Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
    Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
    Me.Name = "FrmConnectionPathDetails"
    Me.Text = "FrmConnectionPathDetails"
    Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
    Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
    Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
    Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
    Me.Controls.SetChildIndex(Me.WindowDockingArea5, 0)
    Me.Controls.SetChildIndex(Me.WindowDockingArea7, 0)
    Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
    CType(Me.grpAppearances, System.ComponentModel.ISupportInitialize).EndInit()
    Me.grpAppearances.ResumeLayout(False)
    CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.DockableWindow1.ResumeLayout(False)
    Me.DockableWindow3.ResumeLayout(False)
    Me.WindowDockingArea5.ResumeLayout(False)
    Me.DockableWindow2.ResumeLayout(False)
    Me.WindowDockingArea7.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents grdPathAppearances As CAIRS.GridControl
  Friend WithEvents GridSearchControl1 As CAIRS.GridSearchControl
  Friend WithEvents amcSubFormDerived As AddModifyDisplayControl
  Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
  Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
  Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
  Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
  Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
  Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
  Friend WithEvents grpAppearances As Infragistics.Win.Misc.UltraGroupBox
  Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
  Friend WithEvents grdAssignmentList As CAIRS.GridControl
  Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
  Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
  Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
  Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
  Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
  Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
  Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
