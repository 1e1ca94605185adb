<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillDeliveryManagerListDetail
    Inherits FrmGenericListDetails

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim _FrmGenericListDetailsDockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("987b911c-28c4-4078-915c-7979738e6d06"))
        Dim _FrmGenericListDetailsDockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("402fbc4e-13bd-4d67-aaeb-812647f2c839"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("987b911c-28c4-4078-915c-7979738e6d06"), -1)
        Dim _FrmGenericListDetailsDockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("904bc1b3-5d87-4f4e-9798-f24a9a3c006d"))
        Dim _FrmGenericListDetailsDockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("0d20901b-4099-4234-a85b-a6cb37a7055f"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("904bc1b3-5d87-4f4e-9798-f24a9a3c006d"), -1)
        Me.grdSummary = New CAIRS.GridControl
        Me.grdDetail = New CAIRS.GridControl
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericListDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericListDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericListDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdSummary
        '
        Me.grdSummary.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSummary.Location = New System.Drawing.Point(0, 19)
        Me.grdSummary.Name = "grdSummary"
        Me.grdSummary.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdSummary.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdSummary.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSummary.Size = New System.Drawing.Size(439, 348)
        Me.grdSummary.TabIndex = 21
        '
        'grdDetail
        '
        Me.grdDetail.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdDetail.Location = New System.Drawing.Point(0, 19)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdDetail.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdDetail.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdDetail.Size = New System.Drawing.Size(342, 348)
        Me.grdDetail.TabIndex = 22
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.VeryFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.ToolWindow
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        _FrmGenericListDetailsDockAreaPane1.DockedBefore = New System.Guid("904bc1b3-5d87-4f4e-9798-f24a9a3c006d")
        _FrmGenericListDetailsDockableControlPane1.Control = Me.grdSummary
        _FrmGenericListDetailsDockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(32, 92, 182, 287)
        _FrmGenericListDetailsDockableControlPane1.Size = New System.Drawing.Size(100, 100)
        _FrmGenericListDetailsDockableControlPane1.Text = "Billing Periods"
        _FrmGenericListDetailsDockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {_FrmGenericListDetailsDockableControlPane1})
        _FrmGenericListDetailsDockAreaPane1.Size = New System.Drawing.Size(439, 367)
        _FrmGenericListDetailsDockableControlPane2.Control = Me.grdDetail
        _FrmGenericListDetailsDockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(241, 80, 182, 287)
        _FrmGenericListDetailsDockableControlPane2.Size = New System.Drawing.Size(100, 100)
        _FrmGenericListDetailsDockableControlPane2.Text = "Billing Period Details"
        _FrmGenericListDetailsDockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {_FrmGenericListDetailsDockableControlPane2})
        _FrmGenericListDetailsDockAreaPane2.Size = New System.Drawing.Size(342, 367)
        _FrmGenericListDetailsDockAreaPane2.UnfilledSize = New System.Drawing.Size(100, 100)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {_FrmGenericListDetailsDockAreaPane1, _FrmGenericListDetailsDockAreaPane2})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LiveDockAndSiblingPreviews
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.TilePreviously
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Wizard
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.StandardToolWindow
        '
        '_FrmGenericListDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericListDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 424)
        Me._FrmGenericListDetailsUnpinnedTabAreaLeft.TabIndex = 23
        '
        '_FrmGenericListDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(664, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Name = "_FrmGenericListDetailsUnpinnedTabAreaRight"
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 424)
        Me._FrmGenericListDetailsUnpinnedTabAreaRight.TabIndex = 24
        '
        '_FrmGenericListDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Name = "_FrmGenericListDetailsUnpinnedTabAreaTop"
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(664, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaTop.TabIndex = 25
        '
        '_FrmGenericListDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 424)
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericListDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(664, 0)
        Me._FrmGenericListDetailsUnpinnedTabAreaBottom.TabIndex = 26
        '
        '_FrmGenericListDetailsAutoHideControl
        '
        Me._FrmGenericListDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericListDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericListDetailsAutoHideControl.Name = "_FrmGenericListDetailsAutoHideControl"
        Me._FrmGenericListDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericListDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericListDetailsAutoHideControl.TabIndex = 27
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(444, 367)
        Me.WindowDockingArea1.TabIndex = 28
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grdSummary)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(439, 367)
        Me.DockableWindow1.TabIndex = 30
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(444, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(342, 367)
        Me.WindowDockingArea2.TabIndex = 29
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grdDetail)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(342, 367)
        Me.DockableWindow2.TabIndex = 31
        '
        'FrmBillDeliveryManagerListDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(786, 390)
        Me.Controls.Add(Me._FrmGenericListDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me._FrmGenericListDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericListDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericListDetailsUnpinnedTabAreaLeft)
        Me.Controls.Add(Me._FrmGenericListDetailsUnpinnedTabAreaRight)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmBillDeliveryManagerListDetail"
        Me.Text = "Bill Delivery Manager"
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericListDetailsAutoHideControl, 0)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdSummary As GridControl
    Friend WithEvents grdDetail As GridControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericListDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow

End Class
