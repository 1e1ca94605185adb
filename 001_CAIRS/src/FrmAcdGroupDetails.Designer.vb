<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAcdGroupDetails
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("19b2342b-f045-4340-9d2b-951660527e36"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("167f225e-20c3-45c3-9ac1-a3deb0d7ef0a"), New System.Guid("a6e7c52a-8261-4899-8d77-78e4f1242fae"), 0, New System.Guid("19b2342b-f045-4340-9d2b-951660527e36"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("b645d9c4-1901-4265-b4d5-004aef0432f0"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("1f721d39-6c2a-468a-9e5e-fcae017d3879"), New System.Guid("0014a32f-bcb5-4b38-aee0-d823f40ad69d"), 0, New System.Guid("b645d9c4-1901-4265-b4d5-004aef0432f0"), 1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("0014a32f-bcb5-4b38-aee0-d823f40ad69d"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("a6e7c52a-8261-4899-8d77-78e4f1242fae"))
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.amcACDGroup = New CAIRS.AddModifyDisplayControl
        Me.grdACDGroup = New CAIRS.GridControl
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea4.SuspendLayout()
        Me.WindowDockingArea5.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Property
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("b645d9c4-1901-4265-b4d5-004aef0432f0")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(285, 177)
        DockableControlPane1.Control = Me.amcACDGroup
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(0, 16, 100, 84)
        DockableControlPane1.Size = New System.Drawing.Size(100, 5)
        DockableControlPane1.Text = "Group"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane1.Size = New System.Drawing.Size(644, 100)
        DockAreaPane1.UnfilledSize = New System.Drawing.Size(599, 100)
        DockAreaPane2.DockedBefore = New System.Guid("0014a32f-bcb5-4b38-aee0-d823f40ad69d")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(305, 658)
        DockableControlPane2.Control = Me.grdACDGroup
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 16, 100, 84)
        DockableControlPane2.Size = New System.Drawing.Size(100, 23)
        DockableControlPane2.Text = "Members"
        DockableControlPane2.TextTab = ""
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2})
        DockAreaPane2.Size = New System.Drawing.Size(644, 475)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(630, 100)
        DockAreaPane3.DockedBefore = New System.Guid("a6e7c52a-8261-4899-8d77-78e4f1242fae")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(305, 658)
        DockAreaPane3.Size = New System.Drawing.Size(100, 100)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(599, 100)
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(285, 177)
        DockAreaPane4.Size = New System.Drawing.Size(100, 100)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(599, 100)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LiveIndicators
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.TabsOnLeft
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VisualStudio70
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 580)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(644, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 580)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(644, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 580)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(644, 0)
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
        'amcACDGroup
        '
        Me.amcACDGroup.BackColor = System.Drawing.Color.White
        Me.amcACDGroup.BannerImage = Nothing
        Me.amcACDGroup.BannerLabelText = Nothing
        Me.amcACDGroup.BannerVisible = False
        Me.amcACDGroup.Caption = Nothing
        Me.amcACDGroup.DefaultCustomDisplayDataset = Nothing
        Me.amcACDGroup.DontRetrieveDropDown = Nothing
        Me.amcACDGroup.IsValidateParticularFields = False
        Me.amcACDGroup.Location = New System.Drawing.Point(0, 18)
        Me.amcACDGroup.LstLimitFieldVisibility = Nothing
        Me.amcACDGroup.ModelState = Nothing
        Me.amcACDGroup.Name = "amcACDGroup"
        Me.amcACDGroup.ShowBannerCaption = False
        Me.amcACDGroup.ShowCaption = False
        Me.amcACDGroup.ShowCardView = True
        Me.amcACDGroup.ShowImageSelectorOnByteField = True
        Me.amcACDGroup.Size = New System.Drawing.Size(644, 82)
        Me.amcACDGroup.SuspendDisplayCustomizationChangeSaving = False
        Me.amcACDGroup.TabIndex = 26
        '
        'grdACDGroup
        '
        Me.grdACDGroup.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdACDGroup.Location = New System.Drawing.Point(0, 18)
        Me.grdACDGroup.Name = "grdACDGroup"
        Me.grdACDGroup.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdACDGroup.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdACDGroup.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdACDGroup.Size = New System.Drawing.Size(644, 457)
        Me.grdACDGroup.TabIndex = 26
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.amcACDGroup)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(644, 100)
        Me.DockableWindow1.TabIndex = 31
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grdACDGroup)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(644, 475)
        Me.DockableWindow2.TabIndex = 32
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 105)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(644, 475)
        Me.WindowDockingArea4.TabIndex = 29
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(644, 105)
        Me.WindowDockingArea5.TabIndex = 30
        '
        'FrmAcdGroupMembers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(644, 603)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea4)
        Me.Controls.Add(Me.WindowDockingArea5)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Name = "FrmAcdGroupMembers"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea5, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea4, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea4.ResumeLayout(False)
        Me.WindowDockingArea5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents amcACDGroup As CAIRS.AddModifyDisplayControl
    Friend WithEvents grdACDGroup As CAIRS.GridControl
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
