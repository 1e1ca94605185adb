<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBulkAssignedAccountChangeListDetails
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(3, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("64356a52-de7b-4b05-829a-c08f792c7e4a"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("7e689b24-e9c7-4136-90f8-9a7132791a86"), New System.Guid("083ab884-8e9d-4875-b361-6111d5a05b51"), 0, New System.Guid("64356a52-de7b-4b05-829a-c08f792c7e4a"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(4, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("b5ac1fc4-7607-4dab-a8a7-c80e31906735"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("a16e2b33-ffbc-49d0-8383-abdaf0b8d420"), New System.Guid("731e8d23-67e6-4b07-b4ef-410ede35e487"), 0, New System.Guid("b5ac1fc4-7607-4dab-a8a7-c80e31906735"), 0)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("731e8d23-67e6-4b07-b4ef-410ede35e487"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("083ab884-8e9d-4875-b361-6111d5a05b51"))
        Me.amcSubFormDerived = New CAIRS.AddModifyDisplayControl()
        Me.grpSearchAccounts = New Infragistics.Win.Misc.UltraGroupBox()
        Me.CustomGridControl = New CAIRS.GridControl()
        Me.CustomSearchControl = New CAIRS.GridSearchControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericListDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericListDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericListDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpSearchAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSearchAccounts.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea5.SuspendLayout()
        Me.WindowDockingArea1.SuspendLayout()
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
        Me.amcSubFormDerived.IsValidateParticularFields = False
        Me.amcSubFormDerived.Location = New System.Drawing.Point(0, 19)
        Me.amcSubFormDerived.LstLimitFieldVisibility = Nothing
        Me.amcSubFormDerived.ModelState = Nothing
        Me.amcSubFormDerived.Name = "amcSubFormDerived"
        Me.amcSubFormDerived.ShowBannerCaption = False
        Me.amcSubFormDerived.ShowCaption = True
        Me.amcSubFormDerived.ShowCardView = True
        Me.amcSubFormDerived.ShowImageSelectorOnByteField = True
        Me.amcSubFormDerived.Size = New System.Drawing.Size(786, 157)
        Me.amcSubFormDerived.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSubFormDerived.TabIndex = 10
        '
        'grpSearchAccounts
        '
        Me.grpSearchAccounts.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangle3D
        Me.grpSearchAccounts.Controls.Add(Me.CustomGridControl)
        Me.grpSearchAccounts.Controls.Add(Me.CustomSearchControl)
        Me.grpSearchAccounts.Location = New System.Drawing.Point(0, 19)
        Me.grpSearchAccounts.Name = "grpSearchAccounts"
        Me.grpSearchAccounts.Size = New System.Drawing.Size(786, 279)
        Me.grpSearchAccounts.TabIndex = 26
        Me.grpSearchAccounts.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'CustomGridControl
        '
        Me.CustomGridControl.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.CustomGridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CustomGridControl.Location = New System.Drawing.Point(2, 38)
        Me.CustomGridControl.Name = "CustomGridControl"
        Me.CustomGridControl.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.CustomGridControl.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.CustomGridControl.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.CustomGridControl.Size = New System.Drawing.Size(782, 239)
        Me.CustomGridControl.TabIndex = 12
        '
        'CustomSearchControl
        '
        Me.CustomSearchControl.BackColor = System.Drawing.SystemColors.Control
        Me.CustomSearchControl.BannerImage = Nothing
        Me.CustomSearchControl.BannerLabelText = Nothing
        Me.CustomSearchControl.CustomLinkText = "Next"
        Me.CustomSearchControl.CustomLinkVisible = False
        Me.CustomSearchControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.CustomSearchControl.InitialSearchText = "Search"
        Me.CustomSearchControl.Location = New System.Drawing.Point(2, 3)
        Me.CustomSearchControl.Name = "CustomSearchControl"
        Me.CustomSearchControl.Size = New System.Drawing.Size(782, 35)
        Me.CustomSearchControl.TabIndex = 11
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.VeryFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.VisualStudio2008
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("b5ac1fc4-7607-4dab-a8a7-c80e31906735")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1424, 516)
        DockableControlPane1.Control = Me.amcSubFormDerived
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 664, 210)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "New Account Values"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane1.Size = New System.Drawing.Size(786, 176)
        DockAreaPane2.DockedBefore = New System.Guid("731e8d23-67e6-4b07-b4ef-410ede35e487")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1426, 148)
        DockableControlPane2.Control = Me.grpSearchAccounts
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(72, 243, 617, 231)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Search Accounts"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2})
        DockAreaPane2.Size = New System.Drawing.Size(786, 298)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(679, 217)
        DockAreaPane3.DockedBefore = New System.Guid("083ab884-8e9d-4875-b361-6111d5a05b51")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1426, 148)
        DockAreaPane3.Size = New System.Drawing.Size(664, 263)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(664, 212)
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1424, 516)
        DockAreaPane4.Size = New System.Drawing.Size(440, 216)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(664, 217)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.WindowPreview
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio2005
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VisualStudio2005
        '
        '_FrmGenericListDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericListDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 479)
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericListDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(786, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Name = "_FrmGenericListDetailsUnpinnedTabAreaRight"
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 479)
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericListDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Name = "_FrmGenericListDetailsUnpinnedTabAreaTop"
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(786, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericListDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 479)
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericListDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(786, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.TabIndex = 24
        '
        '_FrmGenericListDetailsAutoHideControl
        '
        Me._FrmGenericListDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericListDetailsAutoHideControl.Name = "_FrmGenericListDetailsAutoHideControl"
        Me._FrmGenericListDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericListDetailsAutoHideControl.TabIndex = 25
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.amcSubFormDerived)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(786, 176)
        Me.DockableWindow1.TabIndex = 29
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpSearchAccounts)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(786, 298)
        Me.DockableWindow2.TabIndex = 30
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 298)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(786, 181)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(786, 298)
        Me.WindowDockingArea1.TabIndex = 28
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(664, 263)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 217)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(440, 216)
        Me.WindowDockingArea2.TabIndex = 29
        '
        'FrmBulkAssignedAccountChangeListDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(786, 502)
        Me.Controls.Add(Me._FrmGenericListDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me.WindowDockingArea5)
        Me.Controls.Add(Me._FrmGenericListDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericListDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericListDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericListDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmBulkAssignedAccountChangeListDetails"
        Me.Controls.SetChildIndex(Me._FrmGenericListDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericListDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericListDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericListDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea5, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericListDetailsAutoHideControl, 0)
        CType(Me.grpSearchAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSearchAccounts.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea5.ResumeLayout(False)
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CustomSearchControl As CAIRS.GridSearchControl
    Friend WithEvents CustomGridControl As CAIRS.GridControl
    Friend WithEvents amcSubFormDerived As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericListDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpSearchAccounts As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
