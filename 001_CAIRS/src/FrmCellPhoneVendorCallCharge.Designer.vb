<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCellPhoneVendorCallCharge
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
        Me.components = New System.ComponentModel.Container
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("ad064ecb-e469-4cb5-8e37-37c7fce9b061"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("50497b21-c663-4158-8b42-56f80b8f525f"), New System.Guid("baf93c15-d26d-497e-800d-b0183cfbeedd"), 0, New System.Guid("ad064ecb-e469-4cb5-8e37-37c7fce9b061"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("4a94c206-5c96-4317-89a7-5e7212039637"), New System.Guid("0427f236-a364-4397-a550-ab0ec9d9bbf8"), 0, New System.Guid("ad064ecb-e469-4cb5-8e37-37c7fce9b061"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("baf93c15-d26d-497e-800d-b0183cfbeedd"))
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("0427f236-a364-4397-a550-ab0ec9d9bbf8"))
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._CAIRSDetailsFormBaseAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.grpUnbilledCalls = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdUnbilledCalls = New CAIRS.GridControl
        Me.grpBilledCalls = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdBilledCalls = New CAIRS.GridControl
        Me.srchBilled = New CAIRS.GridSearchControl
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.srchUnbilled = New CAIRS.GridSearchControl
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpUnbilledCalls, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUnbilledCalls.SuspendLayout()
        CType(Me.grpBilledCalls, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBilledCalls.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.VeryFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.ShortSmooth
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("baf93c15-d26d-497e-800d-b0183cfbeedd")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1981, 143)
        DockableControlPane1.Control = Me.grpUnbilledCalls
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(132, 149, 784, 187)
        DockableControlPane1.Size = New System.Drawing.Size(100, 74)
        DockableControlPane1.Text = "Unbilled Imported Charges"
        DockableControlPane2.Control = Me.grpBilledCalls
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(176, 391, 784, 187)
        DockableControlPane2.Size = New System.Drawing.Size(100, 66)
        DockableControlPane2.Text = "Billed Imported Charges"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(1037, 603)
        DockAreaPane1.UnfilledSize = New System.Drawing.Size(1026, 219)
        DockAreaPane2.DockedBefore = New System.Guid("0427f236-a364-4397-a550-ab0ec9d9bbf8")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1981, 143)
        DockAreaPane2.Size = New System.Drawing.Size(690, 237)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(1109, 237)
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1890, 501)
        DockAreaPane3.Size = New System.Drawing.Size(759, 197)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(1049, 323)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.SemiTransparent
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VisualStudio2005AutoHideWindowWithShadow
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaLeft
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaLeft"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 603)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaRight
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Location = New System.Drawing.Point(1037, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaRight"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 603)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight.TabIndex = 22
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaTop
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaTop"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.Size = New System.Drawing.Size(1037, 0)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop.TabIndex = 23
        '
        '_CAIRSDetailsFormBaseUnpinnedTabAreaBottom
        '
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 603)
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Name = "_CAIRSDetailsFormBaseUnpinnedTabAreaBottom"
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1037, 0)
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
        'grpUnbilledCalls
        '
        Me.grpUnbilledCalls.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Default
        Me.grpUnbilledCalls.Controls.Add(Me.grdUnbilledCalls)
        Me.grpUnbilledCalls.Controls.Add(Me.srchUnbilled)
        Me.grpUnbilledCalls.Location = New System.Drawing.Point(0, 19)
        Me.grpUnbilledCalls.Name = "grpUnbilledCalls"
        Me.grpUnbilledCalls.Size = New System.Drawing.Size(1037, 298)
        Me.grpUnbilledCalls.TabIndex = 26
        Me.grpUnbilledCalls.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdUnbilledCalls
        '
        Me.grdUnbilledCalls.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdUnbilledCalls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdUnbilledCalls.Location = New System.Drawing.Point(2, 39)
        Me.grdUnbilledCalls.Name = "grdUnbilledCalls"
        Me.grdUnbilledCalls.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdUnbilledCalls.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdUnbilledCalls.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdUnbilledCalls.Size = New System.Drawing.Size(1033, 257)
        Me.grdUnbilledCalls.TabIndex = 1
        '
        'grpBilledCalls
        '
        Me.grpBilledCalls.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Default
        Me.grpBilledCalls.Controls.Add(Me.grdBilledCalls)
        Me.grpBilledCalls.Controls.Add(Me.srchBilled)
        Me.grpBilledCalls.Location = New System.Drawing.Point(0, 19)
        Me.grpBilledCalls.Name = "grpBilledCalls"
        Me.grpBilledCalls.Size = New System.Drawing.Size(1037, 262)
        Me.grpBilledCalls.TabIndex = 27
        Me.grpBilledCalls.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdBilledCalls
        '
        Me.grdBilledCalls.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdBilledCalls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdBilledCalls.Location = New System.Drawing.Point(2, 39)
        Me.grdBilledCalls.Name = "grdBilledCalls"
        Me.grdBilledCalls.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdBilledCalls.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdBilledCalls.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdBilledCalls.Size = New System.Drawing.Size(1033, 221)
        Me.grdBilledCalls.TabIndex = 1
        '
        'srchBilled
        '
        Me.srchBilled.BackColor = System.Drawing.SystemColors.Control
        Me.srchBilled.BannerImage = Nothing
        Me.srchBilled.BannerLabelText = ""
        Me.srchBilled.CustomLinkText = "Next"
        Me.srchBilled.CustomLinkVisible = False
        Me.srchBilled.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchBilled.InitialSearchText = ""
        Me.srchBilled.Location = New System.Drawing.Point(2, 3)
        Me.srchBilled.Name = "srchBilled"
        Me.srchBilled.Size = New System.Drawing.Size(1033, 36)
        Me.srchBilled.TabIndex = 0
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpUnbilledCalls)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(1037, 317)
        Me.DockableWindow1.TabIndex = 29
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpBilledCalls)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 322)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(1037, 281)
        Me.DockableWindow2.TabIndex = 30
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(690, 237)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(1037, 603)
        Me.WindowDockingArea1.TabIndex = 28
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(759, 197)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'srchUnbilled
        '
        Me.srchUnbilled.BackColor = System.Drawing.SystemColors.Control
        Me.srchUnbilled.BannerImage = Nothing
        Me.srchUnbilled.BannerLabelText = ""
        Me.srchUnbilled.CustomLinkText = "Next"
        Me.srchUnbilled.CustomLinkVisible = False
        Me.srchUnbilled.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchUnbilled.InitialSearchText = ""
        Me.srchUnbilled.Location = New System.Drawing.Point(2, 3)
        Me.srchUnbilled.Name = "srchUnbilled"
        Me.srchUnbilled.Size = New System.Drawing.Size(1033, 36)
        Me.srchUnbilled.TabIndex = 0
        '
        'FrmCellPhoneVendorCallCharges
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1037, 626)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight)
        Me.Controls.Add(Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmCellPhoneVendorCallCharges"
        Me.Text = "Vendor Imported Charges"
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me._CAIRSDetailsFormBaseAutoHideControl, 0)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpUnbilledCalls, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUnbilledCalls.ResumeLayout(False)
        CType(Me.grpBilledCalls, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBilledCalls.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _CAIRSDetailsFormBaseAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _CAIRSDetailsFormBaseUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpUnbilledCalls As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpBilledCalls As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdBilledCalls As CAIRS.GridControl
    Friend WithEvents srchBilled As CAIRS.GridSearchControl
    Friend WithEvents grdUnbilledCalls As CAIRS.GridControl
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents srchUnbilled As CAIRS.GridSearchControl
End Class
