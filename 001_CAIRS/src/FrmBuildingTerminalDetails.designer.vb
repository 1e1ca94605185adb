Imports Infragistics.Win.UltraWinDock

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBuildingTerminalDetails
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
        Me.components = New System.ComponentModel.Container
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("281d8144-102e-46c8-ba91-67ed2d62f7bd"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("df14901d-68d1-4927-81c2-d4eee2cbb34f"), New System.Guid("d5cfdafe-6a3a-4f9b-bde6-ee1731bea0bd"), 0, New System.Guid("281d8144-102e-46c8-ba91-67ed2d62f7bd"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("ddd2f210-6372-4fc0-a128-f5bdd21c5e90"))
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("791afbfa-c6be-4d62-983d-cf27d2e52054"), New System.Guid("854f23cc-915f-4fad-bd17-5b4ebebe820d"), -1, New System.Guid("ddd2f210-6372-4fc0-a128-f5bdd21c5e90"), -1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("4fc81f0b-2799-465b-8e9b-d977fd257758"), New System.Guid("854f23cc-915f-4fad-bd17-5b4ebebe820d"), 0, New System.Guid("791afbfa-c6be-4d62-983d-cf27d2e52054"), 0)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("b8b0f73a-f770-4739-b48e-7b769f5aa226"), New System.Guid("854f23cc-915f-4fad-bd17-5b4ebebe820d"), 1, New System.Guid("791afbfa-c6be-4d62-983d-cf27d2e52054"), 2)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("cc2fd019-66ee-4a0e-84b1-980fe992f9f3"), New System.Guid("854f23cc-915f-4fad-bd17-5b4ebebe820d"), 2, New System.Guid("791afbfa-c6be-4d62-983d-cf27d2e52054"), 1)
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3087dff3-5bae-4078-ab3a-03b8d69094e7"), New System.Guid("cb4c9263-bcbf-44d5-b3c9-bf04328bb66f"), -1, New System.Guid("ddd2f210-6372-4fc0-a128-f5bdd21c5e90"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("d5cfdafe-6a3a-4f9b-bde6-ee1731bea0bd"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("cb4c9263-bcbf-44d5-b3c9-bf04328bb66f"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("854f23cc-915f-4fad-bd17-5b4ebebe820d"))
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBuildingTerminalDetails))
        Me.amcSubFormDerived = New CAIRS.AddModifyDisplayControl
        Me.grpTerminals = New Infragistics.Win.Misc.UltraGroupBox
        Me.GridControl1 = New CAIRS.GridControl
        Me.GridSearchControl1 = New CAIRS.GridSearchControl
        Me.grpEmergencyResponseLocation = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdERL = New CAIRS.GridControl
        Me.srchERL = New CAIRS.GridSearchControl
        Me.grpFrame = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdFrame = New CAIRS.GridControl
        Me.srchFrame = New CAIRS.GridSearchControl
        Me.grpConnectivity = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdConnectivity = New CAIRS.ReportGridControl
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        CType(Me.grpTerminals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTerminals.SuspendLayout()
        CType(Me.grpEmergencyResponseLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEmergencyResponseLocation.SuspendLayout()
        CType(Me.grpFrame, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFrame.SuspendLayout()
        CType(Me.grpConnectivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConnectivity.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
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
        Me.amcSubFormDerived.Dock = System.Windows.Forms.DockStyle.Top
        Me.amcSubFormDerived.DontRetrieveDropDown = Nothing
        Me.amcSubFormDerived.IsValidateParticularFields = False
        Me.amcSubFormDerived.Location = New System.Drawing.Point(0, 18)
        Me.amcSubFormDerived.LstLimitFieldVisibility = Nothing
        Me.amcSubFormDerived.Margin = New System.Windows.Forms.Padding(4)
        Me.amcSubFormDerived.MetaEditManager = Nothing
        Me.amcSubFormDerived.ModelState = Nothing
        Me.amcSubFormDerived.Name = "amcSubFormDerived"
        Me.amcSubFormDerived.ShowBannerCaption = False
        Me.amcSubFormDerived.ShowCaption = True
        Me.amcSubFormDerived.ShowCardView = True
        Me.amcSubFormDerived.ShowImageSelectorOnByteField = True
        Me.amcSubFormDerived.Size = New System.Drawing.Size(361, 633)
        Me.amcSubFormDerived.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSubFormDerived.TabIndex = 0
        '
        'grpTerminals
        '
        Me.grpTerminals.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2003FormTitle
        Me.grpTerminals.Controls.Add(Me.GridControl1)
        Me.grpTerminals.Controls.Add(Me.GridSearchControl1)
        Me.grpTerminals.Location = New System.Drawing.Point(0, 18)
        Me.grpTerminals.Name = "grpTerminals"
        Me.grpTerminals.Size = New System.Drawing.Size(876, 280)
        Me.grpTerminals.TabIndex = 26
        Me.grpTerminals.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2000
        '
        'GridControl1
        '
        Me.GridControl1.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(1, 35)
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.GridControl1.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.GridControl1.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.GridControl1.Size = New System.Drawing.Size(874, 244)
        Me.GridControl1.TabIndex = 2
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
        Me.GridSearchControl1.Size = New System.Drawing.Size(874, 35)
        Me.GridSearchControl1.TabIndex = 1
        '
        'grpEmergencyResponseLocation
        '
        Me.grpEmergencyResponseLocation.Controls.Add(Me.grdERL)
        Me.grpEmergencyResponseLocation.Controls.Add(Me.srchERL)
        Me.grpEmergencyResponseLocation.Location = New System.Drawing.Point(0, 18)
        Me.grpEmergencyResponseLocation.Margin = New System.Windows.Forms.Padding(2)
        Me.grpEmergencyResponseLocation.Name = "grpEmergencyResponseLocation"
        Me.grpEmergencyResponseLocation.Size = New System.Drawing.Size(634, 440)
        Me.grpEmergencyResponseLocation.TabIndex = 28
        Me.grpEmergencyResponseLocation.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2000
        '
        'grdERL
        '
        Me.grdERL.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdERL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdERL.Location = New System.Drawing.Point(3, 35)
        Me.grdERL.Margin = New System.Windows.Forms.Padding(4)
        Me.grdERL.Name = "grdERL"
        Me.grdERL.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdERL.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdERL.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdERL.Size = New System.Drawing.Size(628, 402)
        Me.grdERL.TabIndex = 3
        '
        'srchERL
        '
        Me.srchERL.BackColor = System.Drawing.SystemColors.Control
        Me.srchERL.BannerImage = Nothing
        Me.srchERL.BannerLabelText = "Pick List"
        Me.srchERL.CustomLinkText = "Next"
        Me.srchERL.CustomLinkVisible = False
        Me.srchERL.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchERL.InitialSearchText = "Search"
        Me.srchERL.Location = New System.Drawing.Point(3, 0)
        Me.srchERL.Name = "srchERL"
        Me.srchERL.Size = New System.Drawing.Size(628, 35)
        Me.srchERL.TabIndex = 2
        '
        'grpFrame
        '
        Me.grpFrame.Controls.Add(Me.grdFrame)
        Me.grpFrame.Controls.Add(Me.srchFrame)
        Me.grpFrame.Location = New System.Drawing.Point(0, 18)
        Me.grpFrame.Margin = New System.Windows.Forms.Padding(2)
        Me.grpFrame.Name = "grpFrame"
        Me.grpFrame.Size = New System.Drawing.Size(726, 443)
        Me.grpFrame.TabIndex = 30
        Me.grpFrame.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2000
        '
        'grdFrame
        '
        Me.grdFrame.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFrame.Location = New System.Drawing.Point(3, 35)
        Me.grdFrame.Margin = New System.Windows.Forms.Padding(4)
        Me.grdFrame.Name = "grdFrame"
        Me.grdFrame.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdFrame.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdFrame.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFrame.Size = New System.Drawing.Size(720, 405)
        Me.grdFrame.TabIndex = 3
        '
        'srchFrame
        '
        Me.srchFrame.BackColor = System.Drawing.SystemColors.Control
        Me.srchFrame.BannerImage = Nothing
        Me.srchFrame.BannerLabelText = "Pick List"
        Me.srchFrame.CustomLinkText = "Next"
        Me.srchFrame.CustomLinkVisible = False
        Me.srchFrame.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchFrame.InitialSearchText = "Search"
        Me.srchFrame.Location = New System.Drawing.Point(3, 0)
        Me.srchFrame.Name = "srchFrame"
        Me.srchFrame.Size = New System.Drawing.Size(720, 35)
        Me.srchFrame.TabIndex = 2
        '
        'grpConnectivity
        '
        Me.grpConnectivity.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2003FormTitle
        Me.grpConnectivity.Controls.Add(Me.grdConnectivity)
        Me.grpConnectivity.Location = New System.Drawing.Point(0, 18)
        Me.grpConnectivity.Name = "grpConnectivity"
        Me.grpConnectivity.Size = New System.Drawing.Size(876, 306)
        Me.grpConnectivity.TabIndex = 30
        Me.grpConnectivity.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2000
        '
        'grdConnectivity
        '
        Me.grdConnectivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdConnectivity.Location = New System.Drawing.Point(1, 0)
        Me.grdConnectivity.Name = "grdConnectivity"
        Me.grdConnectivity.Size = New System.Drawing.Size(874, 305)
        Me.grdConnectivity.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.VS2005
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("ddd2f210-6372-4fc0-a128-f5bdd21c5e90")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(-4, 433)
        DockableControlPane1.Control = Me.amcSubFormDerived
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 1088, 160)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "Building Information"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane1.Size = New System.Drawing.Size(361, 651)
        DockAreaPane2.DockedBefore = New System.Guid("d5cfdafe-6a3a-4f9b-bde6-ee1731bea0bd")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1268, 573)
        DockableGroupPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane3.Control = Me.grpTerminals
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 550, 174)
        DockableControlPane3.Size = New System.Drawing.Size(100, 100)
        DockableControlPane3.Text = "Terminals"
        DockableControlPane4.Control = Me.grpEmergencyResponseLocation
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(302, 89, 734, 386)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "Emergency Response Location"
        DockableControlPane5.Control = Me.grpFrame
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(417, 241, 734, 386)
        DockableControlPane5.Size = New System.Drawing.Size(100, 100)
        DockableControlPane5.Text = "Frame"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3, DockableControlPane4, DockableControlPane5})
        DockableGroupPane1.Size = New System.Drawing.Size(860, 263)
        DockableControlPane6.Control = Me.grpConnectivity
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(183, 32, 634, 440)
        DockableControlPane6.Size = New System.Drawing.Size(100, 265)
        DockableControlPane6.Text = "Connectivity"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableGroupPane1, DockableControlPane6})
        DockAreaPane2.Size = New System.Drawing.Size(876, 651)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(893, 482)
        DockAreaPane3.DockedBefore = New System.Guid("cb4c9263-bcbf-44d5-b3c9-bf04328bb66f")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(-4, 433)
        DockAreaPane3.Size = New System.Drawing.Size(361, 750)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(361, 840)
        DockAreaPane4.DockedBefore = New System.Guid("854f23cc-915f-4fad-bd17-5b4ebebe820d")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(2132, 383)
        DockAreaPane4.Size = New System.Drawing.Size(568, 318)
        DockAreaPane5.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(2156, 378)
        DockAreaPane5.Size = New System.Drawing.Size(860, 302)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.AeroDockWindowAndPane
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.ShowCloseButton = False
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.SlidingTabs
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 651)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1242, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 651)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1242, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 651)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1242, 0)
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
        Me.DockableWindow1.Size = New System.Drawing.Size(361, 651)
        Me.DockableWindow1.TabIndex = 31
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpTerminals)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(876, 300)
        Me.DockableWindow2.TabIndex = 32
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(366, 651)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpEmergencyResponseLocation)
        Me.DockableWindow3.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow3.Margin = New System.Windows.Forms.Padding(2)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(634, 460)
        Me.DockableWindow3.TabIndex = 33
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpFrame)
        Me.DockableWindow4.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow4.Margin = New System.Windows.Forms.Padding(2)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(726, 463)
        Me.DockableWindow4.TabIndex = 34
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(366, 0)
        Me.WindowDockingArea1.Margin = New System.Windows.Forms.Padding(2)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(876, 651)
        Me.WindowDockingArea1.TabIndex = 30
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(361, 750)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpConnectivity)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 327)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(876, 324)
        Me.DockableWindow5.TabIndex = 35
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(366, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(568, 318)
        Me.WindowDockingArea6.TabIndex = 30
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(860, 302)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'FrmBuildingTerminalDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1242, 674)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.Name = "FrmBuildingTerminalDetails"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpTerminals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTerminals.ResumeLayout(False)
        CType(Me.grpEmergencyResponseLocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEmergencyResponseLocation.ResumeLayout(False)
        CType(Me.grpFrame, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFrame.ResumeLayout(False)
        CType(Me.grpConnectivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConnectivity.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridSearchControl1 As CAIRS.GridSearchControl
    Friend WithEvents GridControl1 As CAIRS.GridControl
    Friend WithEvents amcSubFormDerived As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraDockManager1 As UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As UnpinnedTabArea
    Friend WithEvents grpTerminals As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow1 As DockableWindow
    Friend WithEvents DockableWindow2 As DockableWindow
    Friend WithEvents grpEmergencyResponseLocation As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdERL As CAIRS.GridControl
    Friend WithEvents srchERL As CAIRS.GridSearchControl
    Friend WithEvents WindowDockingArea3 As WindowDockingArea
    Friend WithEvents grpFrame As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdFrame As CAIRS.GridControl
    Friend WithEvents srchFrame As CAIRS.GridSearchControl
    Friend WithEvents DockableWindow3 As DockableWindow
    Friend WithEvents DockableWindow4 As DockableWindow
    Friend WithEvents WindowDockingArea1 As WindowDockingArea
    Friend WithEvents grpConnectivity As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdConnectivity As CAIRS.ReportGridControl
    Friend WithEvents WindowDockingArea5 As WindowDockingArea
    Friend WithEvents DockableWindow5 As DockableWindow
    Friend WithEvents WindowDockingArea6 As WindowDockingArea
    Friend WithEvents WindowDockingArea2 As WindowDockingArea

End Class
