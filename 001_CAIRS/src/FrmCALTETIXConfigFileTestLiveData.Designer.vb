<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCALTETIXConfigFileTestLiveData
    Inherits System.Windows.Forms.Form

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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("cf65debe-6c39-4511-9b6b-44d3345b09cd"))
        Dim Pane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("c1707295-655d-4738-a149-4f9a7294feda"), New System.Guid("e0163200-dbba-48e7-b122-42183b466ff4"), 0, New System.Guid("cf65debe-6c39-4511-9b6b-44d3345b09cd"), 0)
        Dim Pane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3d043f12-462e-477e-804a-09d8923872fb"), New System.Guid("580c0d10-9a08-4ddc-8225-cc7984f0e00a"), 0, New System.Guid("cf65debe-6c39-4511-9b6b-44d3345b09cd"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("e0163200-dbba-48e7-b122-42183b466ff4"))
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("580c0d10-9a08-4ddc-8225-cc7984f0e00a"))
        Me.grpTextPreview = New Infragistics.Win.Misc.UltraGroupBox
        Me.txtPreview = New System.Windows.Forms.TextBox
        Me.grpXmlPreview = New Infragistics.Win.Misc.UltraGroupBox
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost
        Me.cntXmlViewer = New Unique.CAIRS.WPF.Element.XMLViewer.Viewer
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmCALTETIXConfigFileTestLiveDataAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        CType(Me.grpTextPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTextPreview.SuspendLayout()
        CType(Me.grpXmlPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpXmlPreview.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea5.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpTextPreview
        '
        Me.grpTextPreview.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpTextPreview.Controls.Add(Me.txtPreview)
        Me.grpTextPreview.Location = New System.Drawing.Point(0, 19)
        Me.grpTextPreview.Name = "grpTextPreview"
        Me.grpTextPreview.Size = New System.Drawing.Size(514, 520)
        Me.grpTextPreview.TabIndex = 6
        Me.grpTextPreview.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'txtPreview
        '
        Me.txtPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPreview.Location = New System.Drawing.Point(2, 3)
        Me.txtPreview.Multiline = True
        Me.txtPreview.Name = "txtPreview"
        Me.txtPreview.ReadOnly = True
        Me.txtPreview.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPreview.Size = New System.Drawing.Size(510, 515)
        Me.txtPreview.TabIndex = 0
        Me.txtPreview.WordWrap = False
        '
        'grpXmlPreview
        '
        Me.grpXmlPreview.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpXmlPreview.Controls.Add(Me.ElementHost1)
        Me.grpXmlPreview.Location = New System.Drawing.Point(0, 19)
        Me.grpXmlPreview.Name = "grpXmlPreview"
        Me.grpXmlPreview.Size = New System.Drawing.Size(508, 520)
        Me.grpXmlPreview.TabIndex = 5
        Me.grpXmlPreview.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(504, 515)
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.cntXmlViewer
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = CType(10, Infragistics.Win.UltraWinDock.AnimationSpeed)
        Me.UltraDockManager1.CaptionStyle = CType(6, Infragistics.Win.UltraWinDock.CaptionStyle)
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = CType(0, Infragistics.Win.UltraWinDock.ChildPaneStyle)
        DockAreaPane1.DockedBefore = New System.Guid("e0163200-dbba-48e7-b122-42183b466ff4")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(-221, 429)
        Pane1.Control = Me.grpTextPreview
        Pane1.OriginalControlBounds = New System.Drawing.Rectangle(51, 61, 327, 180)
        Pane1.Size = New System.Drawing.Size(100, 100)
        Pane1.Text = "Text Preview"
        Pane2.Control = Me.grpXmlPreview
        Pane2.OriginalControlBounds = New System.Drawing.Rectangle(431, 195, 327, 180)
        Pane2.Size = New System.Drawing.Size(99, 100)
        Pane2.Text = "XML Preview"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {Pane1, Pane2})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(1027, 539)
        DockAreaPane1.UnfilledSize = New System.Drawing.Size(431, 490)
        DockAreaPane2.DockedBefore = New System.Guid("580c0d10-9a08-4ddc-8225-cc7984f0e00a")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(-221, 429)
        DockAreaPane2.Size = New System.Drawing.Size(490, 342)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(403, 486)
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(503, 418)
        DockAreaPane3.Size = New System.Drawing.Size(503, 300)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(408, 550)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3})
        Me.UltraDockManager1.DragWindowStyle = CType(3, Infragistics.Win.UltraWinDock.DragWindowStyle)
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = CType(1, Infragistics.Win.UltraWinDock.DockAreaLayoutStyle)
        Me.UltraDockManager1.ShowCloseButton = False
        Me.UltraDockManager1.UnpinnedTabStyle = CType(11, Infragistics.Win.UltraWinTabs.TabStyle)
        Me.UltraDockManager1.WindowStyle = CType(6, Infragistics.Win.UltraWinDock.WindowStyle)
        '
        '_FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaLeft
        '
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaLeft.Name = "_FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaLeft"
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 539)
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaLeft.TabIndex = 0
        '
        '_FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaRight
        '
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaRight.Location = New System.Drawing.Point(1027, 0)
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaRight.Name = "_FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaRight"
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 539)
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaRight.TabIndex = 1
        '
        '_FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaTop
        '
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaTop.Name = "_FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaTop"
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaTop.Size = New System.Drawing.Size(1027, 0)
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaTop.TabIndex = 2
        '
        '_FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaBottom
        '
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 539)
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaBottom.Name = "_FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaBottom"
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1027, 0)
        Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaBottom.TabIndex = 3
        '
        '_FrmCALTETIXConfigFileTestLiveDataAutoHideControl
        '
        Me._FrmCALTETIXConfigFileTestLiveDataAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmCALTETIXConfigFileTestLiveDataAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmCALTETIXConfigFileTestLiveDataAutoHideControl.Name = "_FrmCALTETIXConfigFileTestLiveDataAutoHideControl"
        Me._FrmCALTETIXConfigFileTestLiveDataAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmCALTETIXConfigFileTestLiveDataAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmCALTETIXConfigFileTestLiveDataAutoHideControl.TabIndex = 4
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpTextPreview)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(514, 539)
        Me.DockableWindow1.TabIndex = 5
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpXmlPreview)
        Me.DockableWindow2.Location = New System.Drawing.Point(519, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(508, 539)
        Me.DockableWindow2.TabIndex = 6
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(1027, 539)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(490, 342)
        Me.WindowDockingArea2.TabIndex = 7
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(503, 300)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'FrmCALTETIXConfigFileTestLiveData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1027, 539)
        Me.Controls.Add(Me._FrmCALTETIXConfigFileTestLiveDataAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea5)
        Me.Controls.Add(Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmCALTETIXConfigFileTestLiveData"
        Me.Text = "CALTETIX Config File - Test Live Data"
        CType(Me.grpTextPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTextPreview.ResumeLayout(False)
        Me.grpTextPreview.PerformLayout()
        CType(Me.grpXmlPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpXmlPreview.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmCALTETIXConfigFileTestLiveDataAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmCALTETIXConfigFileTestLiveDataUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpXmlPreview As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpTextPreview As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents txtPreview As System.Windows.Forms.TextBox
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend cntXmlViewer As Unique.CAIRS.WPF.Element.XMLViewer.Viewer
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
