<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmQTel5000CallRateMappingListDetail
    Inherits CAIRS.FrmGenericListDetails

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
    Dim AreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("907c4b05-1cbf-444e-83c4-f0b0691f6512"))
    Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("35bbb5c3-9680-4bda-a3e9-4890beef4fa4"), New System.Guid("8119527b-f935-4d9f-810a-a2e655270c9a"), 0, New System.Guid("907c4b05-1cbf-444e-83c4-f0b0691f6512"), -1)
    Dim AreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("59034c51-4e60-4e57-af6a-2dac7ba140b3"))
    Dim AreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("8119527b-f935-4d9f-810a-a2e655270c9a"))
    Dim AreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("0774a5d2-87de-4690-a52e-b99c8b9bb886"))
    Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("2dc93709-edd4-44f5-b34a-7a134c56a67d"), New System.Guid("59034c51-4e60-4e57-af6a-2dac7ba140b3"), 0, New System.Guid("0774a5d2-87de-4690-a52e-b99c8b9bb886"), -1)
    Me.grpHelp = New Infragistics.Win.Misc.UltraGroupBox()
    Me.grpEditor = New Infragistics.Win.Misc.UltraGroupBox()
    Me.ReportGridControl1 = New CAIRS.ReportGridControl()
    Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
    Me._FrmGenericListDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
    Me._FrmGenericListDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
    Me._FrmGenericListDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
    Me._FrmGenericListDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
    Me._FrmGenericListDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
    Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
    Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
    Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
    Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
    Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
    Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
    Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
    Me.QTelCallDataRateMappingHelpControl1 = New Unique.CAIRS.WPF.Areas.Collect.QTelCallDataRateMappingHelpControl()
    CType(Me.grpHelp, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.grpHelp.SuspendLayout()
    CType(Me.grpEditor, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.grpEditor.SuspendLayout()
    CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.WindowDockingArea1.SuspendLayout()
    Me.DockableWindow1.SuspendLayout()
    Me.DockableWindow2.SuspendLayout()
    Me.WindowDockingArea4.SuspendLayout()
    Me.SuspendLayout()
    '
    'grpHelp
    '
    Me.grpHelp.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedCorners
    Me.grpHelp.Controls.Add(Me.ElementHost1)
    Me.grpHelp.Location = New System.Drawing.Point(0, 19)
    Me.grpHelp.Name = "grpHelp"
    Me.grpHelp.Size = New System.Drawing.Size(387, 424)
    Me.grpHelp.TabIndex = 26
    Me.grpHelp.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
    '
    'grpEditor
    '
    Me.grpEditor.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedCorners
    Me.grpEditor.Controls.Add(Me.ReportGridControl1)
    Me.grpEditor.Location = New System.Drawing.Point(0, 19)
    Me.grpEditor.Name = "grpEditor"
    Me.grpEditor.Size = New System.Drawing.Size(410, 424)
    Me.grpEditor.TabIndex = 27
    Me.grpEditor.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
    '
    'ReportGridControl1
    '
    Me.ReportGridControl1.AutoCloseReportList = True
    Me.ReportGridControl1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ReportGridControl1.Location = New System.Drawing.Point(2, 3)
    Me.ReportGridControl1.Name = "ReportGridControl1"
    Me.ReportGridControl1.ReportMenuModel = Nothing
    Me.ReportGridControl1.Size = New System.Drawing.Size(406, 419)
    Me.ReportGridControl1.TabIndex = 28
    '
    'UltraDockManager1
    '
    Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Slow
    Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Office2007
    Me.UltraDockManager1.CompressUnpinnedTabs = False
    AreaPane4.DockedBefore = New System.Guid("59034c51-4e60-4e57-af6a-2dac7ba140b3")
    AreaPane4.FloatingLocation = New System.Drawing.Point(2308, 314)
    DockableControlPane1.Control = Me.grpHelp
    DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(329, 12, 305, 392)
    DockableControlPane1.Size = New System.Drawing.Size(100, 100)
    DockableControlPane1.Text = "Rate Classification Code Help"
    AreaPane4.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
    AreaPane4.Size = New System.Drawing.Size(387, 443)
    AreaPane5.DockedBefore = New System.Guid("8119527b-f935-4d9f-810a-a2e655270c9a")
    AreaPane5.FloatingLocation = New System.Drawing.Point(1907, 334)
    AreaPane5.Size = New System.Drawing.Size(312, 385)
    AreaPane6.DockedBefore = New System.Guid("0774a5d2-87de-4690-a52e-b99c8b9bb886")
    AreaPane6.FloatingLocation = New System.Drawing.Point(2308, 314)
    AreaPane6.Size = New System.Drawing.Size(210, 332)
    AreaPane7.FloatingLocation = New System.Drawing.Point(1907, 334)
    DockableControlPane2.Control = Me.grpEditor
    DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(22, 12, 284, 392)
    DockableControlPane2.Size = New System.Drawing.Size(100, 100)
    DockableControlPane2.Text = "Call Data Rate Mapping"
    AreaPane7.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2})
    AreaPane7.Size = New System.Drawing.Size(410, 443)
    AreaPane7.UnfilledSize = New System.Drawing.Size(510, 443)
    Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {AreaPane4, AreaPane5, AreaPane6, AreaPane7})
    Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredAndCaption
    Me.UltraDockManager1.HostControl = Me
    Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
    Me.UltraDockManager1.ShowCloseButton = False
    Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VS2005
    Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.LayeredAndCaption
    '
    '_FrmGenericListDetailsUnpinnedTabAreaLeft
    '
    Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
    Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
    Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericListDetailsUnpinnedTabAreaLeft"
    Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
    Me._FrmGenericListDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 443)
    Me._FrmGenericListDetailsUnpinnedTabAreaLeft.TabIndex = 21
    '
    '_FrmGenericListDetailsUnpinnedTabAreaRight
    '
    Me._FrmGenericListDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
    Me._FrmGenericListDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._FrmGenericListDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(802, 0)
    Me._FrmGenericListDetailsUnpinnedTabAreaRight.Name = "_FrmGenericListDetailsUnpinnedTabAreaRight"
    Me._FrmGenericListDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
    Me._FrmGenericListDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 443)
    Me._FrmGenericListDetailsUnpinnedTabAreaRight.TabIndex = 22
    '
    '_FrmGenericListDetailsUnpinnedTabAreaTop
    '
    Me._FrmGenericListDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
    Me._FrmGenericListDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._FrmGenericListDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
    Me._FrmGenericListDetailsUnpinnedTabAreaTop.Name = "_FrmGenericListDetailsUnpinnedTabAreaTop"
    Me._FrmGenericListDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
    Me._FrmGenericListDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(802, 0)
    Me._FrmGenericListDetailsUnpinnedTabAreaTop.TabIndex = 23
    '
    '_FrmGenericListDetailsUnpinnedTabAreaBottom
    '
    Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
    Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 443)
    Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericListDetailsUnpinnedTabAreaBottom"
    Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
    Me._FrmGenericListDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(802, 0)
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
    'WindowDockingArea1
    '
    Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
    Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Right
    Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.WindowDockingArea1.Location = New System.Drawing.Point(410, 0)
    Me.WindowDockingArea1.Name = "WindowDockingArea1"
    Me.WindowDockingArea1.Owner = Me.UltraDockManager1
    Me.WindowDockingArea1.Size = New System.Drawing.Size(392, 443)
    Me.WindowDockingArea1.TabIndex = 0
    '
    'DockableWindow1
    '
    Me.DockableWindow1.Controls.Add(Me.grpHelp)
    Me.DockableWindow1.Location = New System.Drawing.Point(5, 0)
    Me.DockableWindow1.Name = "DockableWindow1"
    Me.DockableWindow1.Owner = Me.UltraDockManager1
    Me.DockableWindow1.Size = New System.Drawing.Size(387, 443)
    Me.DockableWindow1.TabIndex = 28
    '
    'WindowDockingArea2
    '
    Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.WindowDockingArea2.Location = New System.Drawing.Point(4, 4)
    Me.WindowDockingArea2.Name = "WindowDockingArea2"
    Me.WindowDockingArea2.Owner = Me.UltraDockManager1
    Me.WindowDockingArea2.Size = New System.Drawing.Size(312, 385)
    Me.WindowDockingArea2.TabIndex = 0
    '
    'DockableWindow2
    '
    Me.DockableWindow2.Controls.Add(Me.grpEditor)
    Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
    Me.DockableWindow2.Name = "DockableWindow2"
    Me.DockableWindow2.Owner = Me.UltraDockManager1
    Me.DockableWindow2.Size = New System.Drawing.Size(410, 443)
    Me.DockableWindow2.TabIndex = 29
    '
    'WindowDockingArea3
    '
    Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
    Me.WindowDockingArea3.Name = "WindowDockingArea3"
    Me.WindowDockingArea3.Owner = Me.UltraDockManager1
    Me.WindowDockingArea3.Size = New System.Drawing.Size(210, 332)
    Me.WindowDockingArea3.TabIndex = 26
    '
    'WindowDockingArea4
    '
    Me.WindowDockingArea4.Controls.Add(Me.DockableWindow2)
    Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
    Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 0)
    Me.WindowDockingArea4.Name = "WindowDockingArea4"
    Me.WindowDockingArea4.Owner = Me.UltraDockManager1
    Me.WindowDockingArea4.Size = New System.Drawing.Size(410, 443)
    Me.WindowDockingArea4.TabIndex = 27
    '
    'ElementHost1
    '
    Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ElementHost1.Location = New System.Drawing.Point(2, 3)
    Me.ElementHost1.Name = "ElementHost1"
    Me.ElementHost1.Size = New System.Drawing.Size(383, 419)
    Me.ElementHost1.TabIndex = 0
    Me.ElementHost1.Text = "ElementHost1"
    Me.ElementHost1.Child = Me.QTelCallDataRateMappingHelpControl1
    '
    'FrmQTel5000CallRateMappingListDetail
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(802, 466)
    Me.Controls.Add(Me._FrmGenericListDetailsAutoHideControl)
    Me.Controls.Add(Me.WindowDockingArea4)
    Me.Controls.Add(Me.WindowDockingArea1)
    Me.Controls.Add(Me._FrmGenericListDetailsUnpinnedTabAreaBottom)
    Me.Controls.Add(Me._FrmGenericListDetailsUnpinnedTabAreaTop)
    Me.Controls.Add(Me._FrmGenericListDetailsUnpinnedTabAreaRight)
    Me.Controls.Add(Me._FrmGenericListDetailsUnpinnedTabAreaLeft)
    Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Name = "FrmQTel5000CallRateMappingListDetail"
    Me.Text = "FrmQTel5000CallRateMappingListDetail"
    Me.Controls.SetChildIndex(Me._FrmGenericListDetailsUnpinnedTabAreaLeft, 0)
    Me.Controls.SetChildIndex(Me._FrmGenericListDetailsUnpinnedTabAreaRight, 0)
    Me.Controls.SetChildIndex(Me._FrmGenericListDetailsUnpinnedTabAreaTop, 0)
    Me.Controls.SetChildIndex(Me._FrmGenericListDetailsUnpinnedTabAreaBottom, 0)
    Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
    Me.Controls.SetChildIndex(Me.WindowDockingArea4, 0)
    Me.Controls.SetChildIndex(Me._FrmGenericListDetailsAutoHideControl, 0)
    CType(Me.grpHelp, System.ComponentModel.ISupportInitialize).EndInit()
    Me.grpHelp.ResumeLayout(False)
    CType(Me.grpEditor, System.ComponentModel.ISupportInitialize).EndInit()
    Me.grpEditor.ResumeLayout(False)
    CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.WindowDockingArea1.ResumeLayout(False)
    Me.DockableWindow1.ResumeLayout(False)
    Me.DockableWindow2.ResumeLayout(False)
    Me.WindowDockingArea4.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
  Friend WithEvents _FrmGenericListDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
  Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
  Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
  Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
  Friend WithEvents _FrmGenericListDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
  Friend WithEvents grpHelp As Infragistics.Win.Misc.UltraGroupBox
  Friend WithEvents grpEditor As Infragistics.Win.Misc.UltraGroupBox
  Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
  Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
  Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
  Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
  Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
  Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
  Friend WithEvents ReportGridControl1 As ReportGridControl
  Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
  Friend QTelCallDataRateMappingHelpControl1 As Unique.CAIRS.WPF.Areas.Collect.QTelCallDataRateMappingHelpControl
End Class
