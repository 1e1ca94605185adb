<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillingReportCombinedDetail
    Inherits FrmGenericEditDetails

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
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("a8588d6e-8fa4-4382-86c5-c1157e3f44e6"))
        Dim ControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("710023b9-2297-4375-915b-b994d2bc4996"), New System.Guid("27526e8b-4bbd-42bf-8889-e7ab4abd865b"), 0, New System.Guid("a8588d6e-8fa4-4382-86c5-c1157e3f44e6"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("10ed80fb-52f4-40e0-a31b-389b535f6e38"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("ff77a64e-8069-469b-bcec-454409aa05d4"), New System.Guid("2f2e4907-ebf9-4486-9db3-3dc0e811b77e"), 0, New System.Guid("10ed80fb-52f4-40e0-a31b-389b535f6e38"), 0)
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("6af83b19-850f-47eb-96cf-d2297499e338"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("af7d8e05-e64b-4521-b918-c25140e53147"), New System.Guid("3009476b-1d81-4dc8-bbb5-f489c8c703bc"), 0, New System.Guid("6af83b19-850f-47eb-96cf-d2297499e338"), 2)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("3009476b-1d81-4dc8-bbb5-f489c8c703bc"))
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("2f2e4907-ebf9-4486-9db3-3dc0e811b77e"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("27526e8b-4bbd-42bf-8889-e7ab4abd865b"))
        Me.PdfViewerControl1 = New PDFViewerControl()
        Me.amcConfig = New AddModifyDisplayControl()
        Me.grdBody = New GridControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea10 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.WindowDockingArea6.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.WindowDockingArea4.SuspendLayout()
        Me.WindowDockingArea5.SuspendLayout()
        Me.SuspendLayout()
        '
        'PdfViewerControl1
        '
        Me.PdfViewerControl1.DidNavigate = False
        Me.PdfViewerControl1.Location = New System.Drawing.Point(0, 19)
        Me.PdfViewerControl1.Name = "PdfViewerControl1"
        Me.PdfViewerControl1.Size = New System.Drawing.Size(799, 589)
        Me.PdfViewerControl1.TabIndex = 24
        Me.PdfViewerControl1.TemporaryPDFFileNamePrefix = "CAIRS_DOT_NET_ALT_BILL_SETUP"
        '
        'amcConfig
        '
        Me.amcConfig.BackColor = System.Drawing.Color.White
        Me.amcConfig.BannerImage = Nothing
        Me.amcConfig.BannerLabelText = Nothing
        Me.amcConfig.BannerVisible = False
        Me.amcConfig.Caption = Nothing
        Me.amcConfig.DefaultCustomDisplayDataset = Nothing
        Me.amcConfig.DontRetrieveDropDown = Nothing
        Me.amcConfig.IsValidateParticularFields = False
        Me.amcConfig.Location = New System.Drawing.Point(0, 19)
        Me.amcConfig.LstLimitFieldVisibility = Nothing
        Me.amcConfig.ModelState = Nothing
        Me.amcConfig.Name = "amcConfig"
        Me.amcConfig.ShowBannerCaption = False
        Me.amcConfig.ShowCaption = False
        Me.amcConfig.ShowCardView = True
        Me.amcConfig.ShowImageSelectorOnByteField = True
        Me.amcConfig.Size = New System.Drawing.Size(411, 93)
        Me.amcConfig.SuspendDisplayCustomizationChangeSaving = False
        Me.amcConfig.TabIndex = 21
        '
        'grdBody
        '
        Me.grdBody.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdBody.Location = New System.Drawing.Point(0, 19)
        Me.grdBody.Name = "grdBody"
        Me.grdBody.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdBody.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdBody.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdBody.Size = New System.Drawing.Size(411, 472)
        Me.grdBody.TabIndex = 23
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.SmallTitleBarWithResizableButtons
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockableGroupPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableGroupPane1.DockedBefore = New System.Guid("10ed80fb-52f4-40e0-a31b-389b535f6e38")
        DockableGroupPane1.FloatingLocation = New System.Drawing.Point(1120, 429)
        ControlPane1.Control = Me.PdfViewerControl1
        ControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(440, 60, 131, 252)
        ControlPane1.Size = New System.Drawing.Size(100, 100)
        ControlPane1.Text = "Combined Report Preview"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {ControlPane1})
        DockableGroupPane1.Size = New System.Drawing.Size(799, 608)
        DockAreaPane2.DockedBefore = New System.Guid("6af83b19-850f-47eb-96cf-d2297499e338")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(409, 149)
        DockableControlPane1.Control = Me.amcConfig
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(80, 54, 284, 138)
        DockableControlPane1.Size = New System.Drawing.Size(100, 6)
        DockableControlPane1.Text = "Combined Report General Settings"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane2.Size = New System.Drawing.Size(411, 112)
        DockAreaPane1.DockedBefore = New System.Guid("3009476b-1d81-4dc8-bbb5-f489c8c703bc")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(347, 153)
        DockableControlPane2.Control = Me.grdBody
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(89, 300, 300, 70)
        DockableControlPane2.Size = New System.Drawing.Size(100, 17)
        DockableControlPane2.Text = "Reports to Include"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2})
        DockAreaPane1.Size = New System.Drawing.Size(411, 491)
        DockAreaPane1.UnfilledSize = New System.Drawing.Size(681, 308)
        DockAreaPane4.DockedBefore = New System.Guid("2f2e4907-ebf9-4486-9db3-3dc0e811b77e")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(257, 647)
        DockAreaPane4.Size = New System.Drawing.Size(521, 136)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(681, 308)
        DockAreaPane3.DockedBefore = New System.Guid("27526e8b-4bbd-42bf-8889-e7ab4abd865b")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(409, 149)
        DockAreaPane3.Size = New System.Drawing.Size(354, 180)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(681, 308)
        DockAreaPane5.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(793, 459)
        DockAreaPane5.Size = New System.Drawing.Size(504, 491)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockableGroupPane1, DockAreaPane2, DockAreaPane1, DockAreaPane4, DockAreaPane3, DockAreaPane5})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.ShowPaneContents
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.SplitBorders
        Me.UltraDockManager1.ShowCloseButton = False
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio2005
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Tool
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 608)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 25
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1215, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 608)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 26
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1215, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 27
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 608)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1215, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 28
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 29
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.PdfViewerControl1)
        Me.DockableWindow1.Location = New System.Drawing.Point(5, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(799, 608)
        Me.DockableWindow1.TabIndex = 30
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.amcConfig)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(411, 112)
        Me.DockableWindow3.TabIndex = 31
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Right
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(411, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(804, 608)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grdBody)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(411, 491)
        Me.DockableWindow5.TabIndex = 32
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(411, 117)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 117)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(411, 491)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(521, 136)
        Me.WindowDockingArea3.TabIndex = 30
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(354, 180)
        Me.WindowDockingArea9.TabIndex = 0
        '
        'WindowDockingArea10
        '
        Me.WindowDockingArea10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea10.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea10.Name = "WindowDockingArea10"
        Me.WindowDockingArea10.Owner = Me.UltraDockManager1
        Me.WindowDockingArea10.Size = New System.Drawing.Size(504, 491)
        Me.WindowDockingArea10.TabIndex = 0
        '
        'FrmBillingReportCombinedDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1215, 631)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea5)
        Me.Controls.Add(Me.WindowDockingArea4)
        Me.Controls.Add(Me.WindowDockingArea6)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmBillingReportCombinedDetail"
        Me.Text = "FrmBillingReportCombinedDetail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea6, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea4, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea5, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.WindowDockingArea6.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.WindowDockingArea4.ResumeLayout(False)
        Me.WindowDockingArea5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents amcConfig As AddModifyDisplayControl
    Friend WithEvents grdBody As GridControl
    Friend WithEvents PdfViewerControl1 As PDFViewerControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea10 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
