<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDynamicBillingAggregateDetail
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
Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("7561a2e1-3549-41cf-adef-959ab659a94d"))
Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("46787ada-fd5e-4632-978f-12acb9c6f4a4"), New System.Guid("66320a78-d714-4a93-ab85-063860f7da8a"), 0, New System.Guid("7561a2e1-3549-41cf-adef-959ab659a94d"), -1)
Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("df8efd73-5a6a-4d15-a135-ddac44b8db9b"))
Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("51f80fd7-ba13-4318-9767-3873570843bb"), New System.Guid("2f0bb3f0-ad34-4415-aedc-524aa5cf1067"), 0, New System.Guid("df8efd73-5a6a-4d15-a135-ddac44b8db9b"), -1)
Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("66320a78-d714-4a93-ab85-063860f7da8a"))
Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("2f0bb3f0-ad34-4415-aedc-524aa5cf1067"))
Me.grpAmc = New Infragistics.Win.Misc.UltraGroupBox()
Me.amcAggregate = New CAIRS.AddModifyDisplayControl()
Me.grpListDetail = New Infragistics.Win.Misc.UltraGroupBox()
Me.grdListDetail = New CAIRS.GridControl()
Me.stbTotal = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
Me.srchListDetail = New CAIRS.GridSearchControl()
Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
CType(Me.grpAmc, System.ComponentModel.ISupportInitialize).BeginInit()
Me.grpAmc.SuspendLayout()
CType(Me.grpListDetail, System.ComponentModel.ISupportInitialize).BeginInit()
Me.grpListDetail.SuspendLayout()
CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
Me.WindowDockingArea1.SuspendLayout()
Me.DockableWindow1.SuspendLayout()
Me.WindowDockingArea2.SuspendLayout()
Me.DockableWindow2.SuspendLayout()
Me.SuspendLayout()
'
'grpAmc
'
Me.grpAmc.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoftRectangle
Me.grpAmc.Controls.Add(Me.amcAggregate)
Me.grpAmc.Location = New System.Drawing.Point(0, 19)
Me.grpAmc.Name = "grpAmc"
Me.grpAmc.Size = New System.Drawing.Size(320, 623)
Me.grpAmc.TabIndex = 26
Me.grpAmc.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
'
'amcAggregate
'
Me.amcAggregate.BackColor = System.Drawing.Color.White
Me.amcAggregate.BannerImage = Nothing
Me.amcAggregate.BannerLabelText = Nothing
Me.amcAggregate.BannerVisible = False
Me.amcAggregate.Caption = Nothing
Me.amcAggregate.DefaultCustomDisplayDataset = Nothing
Me.amcAggregate.Dock = System.Windows.Forms.DockStyle.Fill
Me.amcAggregate.DontRetrieveDropDown = Nothing
Me.amcAggregate.IsValidateParticularFields = False
Me.amcAggregate.Location = New System.Drawing.Point(1, 0)
Me.amcAggregate.LstLimitFieldVisibility = Nothing
Me.amcAggregate.ModelState = Nothing
Me.amcAggregate.Name = "amcAggregate"
Me.amcAggregate.ShowBannerCaption = False
Me.amcAggregate.ShowCaption = False
Me.amcAggregate.ShowCardView = True
Me.amcAggregate.ShowImageSelectorOnByteField = True
Me.amcAggregate.Size = New System.Drawing.Size(318, 622)
Me.amcAggregate.SuspendDisplayCustomizationChangeSaving = False
Me.amcAggregate.TabIndex = 0
'
'grpListDetail
'
Me.grpListDetail.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoftRectangle
Me.grpListDetail.Controls.Add(Me.grdListDetail)
Me.grpListDetail.Controls.Add(Me.stbTotal)
Me.grpListDetail.Controls.Add(Me.srchListDetail)
Me.grpListDetail.Location = New System.Drawing.Point(0, 19)
Me.grpListDetail.Name = "grpListDetail"
Me.grpListDetail.Size = New System.Drawing.Size(655, 623)
Me.grpListDetail.TabIndex = 27
Me.grpListDetail.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
'
'grdListDetail
'
Me.grdListDetail.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
Me.grdListDetail.Dock = System.Windows.Forms.DockStyle.Fill
Me.grdListDetail.Location = New System.Drawing.Point(1, 37)
Me.grdListDetail.Name = "grdListDetail"
Me.grdListDetail.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
Me.grdListDetail.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
Me.grdListDetail.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
Me.grdListDetail.Size = New System.Drawing.Size(653, 567)
Me.grdListDetail.TabIndex = 1
'
'stbTotal
'
Me.stbTotal.Location = New System.Drawing.Point(1, 604)
Me.stbTotal.Name = "stbTotal"
Me.stbTotal.Size = New System.Drawing.Size(653, 18)
Me.stbTotal.TabIndex = 7
Me.stbTotal.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
'
'srchListDetail
'
Me.srchListDetail.BackColor = System.Drawing.SystemColors.Control
Me.srchListDetail.BannerImage = Nothing
Me.srchListDetail.BannerLabelText = ""
Me.srchListDetail.CustomLinkText = "Next"
Me.srchListDetail.CustomLinkVisible = False
Me.srchListDetail.Dock = System.Windows.Forms.DockStyle.Top
Me.srchListDetail.InitialSearchText = ""
Me.srchListDetail.Location = New System.Drawing.Point(1, 0)
Me.srchListDetail.Name = "srchListDetail"
Me.srchListDetail.Size = New System.Drawing.Size(653, 37)
Me.srchListDetail.TabIndex = 0
'
'UltraDockManager1
'
Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.CaptionAndPinButton
Me.UltraDockManager1.CompressUnpinnedTabs = False
DockAreaPane1.DockedBefore = New System.Guid("df8efd73-5a6a-4d15-a135-ddac44b8db9b")
DockAreaPane1.FloatingLocation = New System.Drawing.Point(1157, 433)
DockableControlPane1.Control = Me.grpAmc
DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(24, 175, 307, 257)
DockableControlPane1.Size = New System.Drawing.Size(100, 100)
DockableControlPane1.Text = "Aggregate"
DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
DockAreaPane1.Size = New System.Drawing.Size(320, 642)
DockAreaPane2.DockedBefore = New System.Guid("66320a78-d714-4a93-ab85-063860f7da8a")
DockAreaPane2.FloatingLocation = New System.Drawing.Point(1895, 427)
DockableControlPane2.Control = Me.grpListDetail
DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(362, 198, 541, 257)
DockableControlPane2.Size = New System.Drawing.Size(100, 100)
DockableControlPane2.Text = "Details"
DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2})
DockAreaPane2.Size = New System.Drawing.Size(655, 642)
DockAreaPane2.UnfilledSize = New System.Drawing.Size(489, 632)
DockAreaPane3.DockedBefore = New System.Guid("2f0bb3f0-ad34-4415-aedc-524aa5cf1067")
DockAreaPane3.FloatingLocation = New System.Drawing.Point(1157, 433)
DockAreaPane3.Size = New System.Drawing.Size(333, 360)
DockAreaPane4.FloatingLocation = New System.Drawing.Point(1895, 427)
DockAreaPane4.Size = New System.Drawing.Size(527, 374)
Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4})
Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredWindow
Me.UltraDockManager1.HostControl = Me
Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.Fill
Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio2005
Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.RoundAllCorners
'
'_FrmGenericEditDetailsUnpinnedTabAreaLeft
'
Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 632)
Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
'
'_FrmGenericEditDetailsUnpinnedTabAreaRight
'
Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(979, 0)
Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 632)
Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
'
'_FrmGenericEditDetailsUnpinnedTabAreaTop
'
Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(979, 0)
Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
'
'_FrmGenericEditDetailsUnpinnedTabAreaBottom
'
Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 632)
Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(979, 0)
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
'WindowDockingArea1
'
Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Left
Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
Me.WindowDockingArea1.Name = "WindowDockingArea1"
Me.WindowDockingArea1.Owner = Me.UltraDockManager1
Me.WindowDockingArea1.Size = New System.Drawing.Size(325, 642)
Me.WindowDockingArea1.TabIndex = 0
'
'DockableWindow1
'
Me.DockableWindow1.Controls.Add(Me.grpAmc)
Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
Me.DockableWindow1.Name = "DockableWindow1"
Me.DockableWindow1.Owner = Me.UltraDockManager1
Me.DockableWindow1.Size = New System.Drawing.Size(320, 642)
Me.DockableWindow1.TabIndex = 26
'
'WindowDockingArea2
'
Me.WindowDockingArea2.Controls.Add(Me.DockableWindow2)
Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.WindowDockingArea2.Location = New System.Drawing.Point(325, 0)
Me.WindowDockingArea2.Name = "WindowDockingArea2"
Me.WindowDockingArea2.Owner = Me.UltraDockManager1
Me.WindowDockingArea2.Size = New System.Drawing.Size(655, 642)
Me.WindowDockingArea2.TabIndex = 0
'
'DockableWindow2
'
Me.DockableWindow2.Controls.Add(Me.grpListDetail)
Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
Me.DockableWindow2.Name = "DockableWindow2"
Me.DockableWindow2.Owner = Me.UltraDockManager1
Me.DockableWindow2.Size = New System.Drawing.Size(655, 642)
Me.DockableWindow2.TabIndex = 27
'
'WindowDockingArea3
'
Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.WindowDockingArea3.Location = New System.Drawing.Point(251, 0)
Me.WindowDockingArea3.Name = "WindowDockingArea3"
Me.WindowDockingArea3.Owner = Me.UltraDockManager1
Me.WindowDockingArea3.Size = New System.Drawing.Size(333, 360)
Me.WindowDockingArea3.TabIndex = 26
'
'WindowDockingArea4
'
Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 0)
Me.WindowDockingArea4.Name = "WindowDockingArea4"
Me.WindowDockingArea4.Owner = Me.UltraDockManager1
Me.WindowDockingArea4.Size = New System.Drawing.Size(527, 374)
Me.WindowDockingArea4.TabIndex = 27
'
'FrmDynamicBillingAggregateDetail
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.ClientSize = New System.Drawing.Size(980, 665)
Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
Me.Controls.Add(Me.WindowDockingArea2)
Me.Controls.Add(Me.WindowDockingArea1)
Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Name = "FrmDynamicBillingAggregateDetail"
Me.Text = "Billing Aggregate Detail"
Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
CType(Me.grpAmc, System.ComponentModel.ISupportInitialize).EndInit()
Me.grpAmc.ResumeLayout(False)
CType(Me.grpListDetail, System.ComponentModel.ISupportInitialize).EndInit()
Me.grpListDetail.ResumeLayout(False)
CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
Me.WindowDockingArea1.ResumeLayout(False)
Me.DockableWindow1.ResumeLayout(False)
Me.WindowDockingArea2.ResumeLayout(False)
Me.DockableWindow2.ResumeLayout(False)
Me.ResumeLayout(False)

End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents grpListDetail As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpAmc As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdListDetail As CAIRS.GridControl
    Friend WithEvents srchListDetail As CAIRS.GridSearchControl
    Friend WithEvents amcAggregate As CAIRS.AddModifyDisplayControl
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents stbTotal As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
End Class
