Partial Class FrmConfSetDetailsNew
    Inherits FrmGenericEditDetails

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("c92cf604-7891-401c-b160-18108b89ff6b"))
        Dim DockableControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f73fe2be-12e1-49af-ab6d-4298e9a42fbb"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("c92cf604-7891-401c-b160-18108b89ff6b"), -1)
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("0245da29-9c12-48e4-9dbe-e09718c59de2"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("c92cf604-7891-401c-b160-18108b89ff6b"), -1)
        Dim DockableGroupPane6 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("6a1387df-4432-4cff-95ab-1e31a0902d40"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("0245da29-9c12-48e4-9dbe-e09718c59de2"), -1)
        Dim DockableControlPane11 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("108c6a26-75b2-4f3a-b60d-61a0b1c6c210"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("6a1387df-4432-4cff-95ab-1e31a0902d40"), -1)
        Dim DockableControlPane12 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("8e098aef-054d-4b2c-9a74-2fa9d6b462cb"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("6a1387df-4432-4cff-95ab-1e31a0902d40"), -1)
        Dim DockableControlPane14 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("a26aba5a-8627-4cf0-93ba-9df485915204"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("6a1387df-4432-4cff-95ab-1e31a0902d40"), -1)
        Dim DockableControlPane15 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("a4a4f831-bd99-4d5e-a0da-92ad061003c9"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("6a1387df-4432-4cff-95ab-1e31a0902d40"), -1)
        Dim DockableControlPane10 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f42692b8-b852-40d6-919d-15b5453abe15"), New System.Guid("3a43dafc-36f7-4ad3-9e4d-4d8bbab41452"), -1, New System.Guid("0245da29-9c12-48e4-9dbe-e09718c59de2"), 5)
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("fddeaa0d-1945-4aa5-8720-78f4596bdb71"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("ff3239aa-c49b-4548-a301-9bd1ccffaf3a"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("fddeaa0d-1945-4aa5-8720-78f4596bdb71"), -1)
        Dim DockableGroupPane3 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("f806dfb8-4733-45df-ac9d-cad6a2c025f4"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("fddeaa0d-1945-4aa5-8720-78f4596bdb71"), -1)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("c27b3027-6bb8-43cd-8348-7fa352e82db6"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("f806dfb8-4733-45df-ac9d-cad6a2c025f4"), -1)
        Dim DockableControlPane8 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("4b05091a-0eb3-4ff2-bd32-85b4007a68df"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("f806dfb8-4733-45df-ac9d-cad6a2c025f4"), -1)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("3a43dafc-36f7-4ad3-9e4d-4d8bbab41452"))
        Me.detailsPanel = New System.Windows.Forms.Panel()
        Me.RotatingCircle1 = New Unique.CAIRS.UI.RotatingCircle()
        Me.facilitiesPanel = New System.Windows.Forms.Panel()
        Me.RotatingCircle3 = New Unique.CAIRS.UI.RotatingCircle()
        Me.eandsPanel = New System.Windows.Forms.Panel()
        Me.RotatingCircle4 = New Unique.CAIRS.UI.RotatingCircle()
        Me.mhgPanel = New System.Windows.Forms.Panel()
        Me.lblHuntPreLoadMessage = New System.Windows.Forms.Label()
        Me.RotatingCircle6 = New Unique.CAIRS.UI.RotatingCircle()
        Me.spdGrpPanel = New System.Windows.Forms.Panel()
        Me.RotatingCircle10 = New Unique.CAIRS.UI.RotatingCircle()
        Me.spdPanel = New System.Windows.Forms.Panel()
        Me.RotatingCircle7 = New Unique.CAIRS.UI.RotatingCircle()
        Me.btnPanel = New System.Windows.Forms.Panel()
        Me.RotatingCircle2 = New Unique.CAIRS.UI.RotatingCircle()
        Me.acctsForCallsPanel = New System.Windows.Forms.Panel()
        Me.RotatingCircle8 = New Unique.CAIRS.UI.RotatingCircle()
        Me.deviceDispPanel = New System.Windows.Forms.Panel()
        Me.RotatingCircle9 = New Unique.CAIRS.UI.RotatingCircle()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow10 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow7 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow8 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow9 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.detailsPanel.SuspendLayout()
        Me.facilitiesPanel.SuspendLayout()
        Me.eandsPanel.SuspendLayout()
        Me.mhgPanel.SuspendLayout()
        Me.spdGrpPanel.SuspendLayout()
        Me.spdPanel.SuspendLayout()
        Me.btnPanel.SuspendLayout()
        Me.acctsForCallsPanel.SuspendLayout()
        Me.deviceDispPanel.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow10.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow7.SuspendLayout()
        Me.DockableWindow8.SuspendLayout()
        Me.DockableWindow9.SuspendLayout()
        Me.SuspendLayout()
        '
        'detailsPanel
        '
        Me.detailsPanel.Controls.Add(Me.RotatingCircle1)
        Me.detailsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.detailsPanel.Location = New System.Drawing.Point(0, 18)
        Me.detailsPanel.Name = "detailsPanel"
        Me.detailsPanel.Size = New System.Drawing.Size(233, 257)
        Me.detailsPanel.TabIndex = 26
        '
        'RotatingCircle1
        '
        Me.RotatingCircle1.Active = True
        Me.RotatingCircle1.Color = System.Drawing.Color.DarkGray
        Me.RotatingCircle1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RotatingCircle1.InnerCircleRadius = 8
        Me.RotatingCircle1.Location = New System.Drawing.Point(0, 0)
        Me.RotatingCircle1.Name = "RotatingCircle1"
        Me.RotatingCircle1.NumberSpoke = 10
        Me.RotatingCircle1.OuterCircleRadius = 10
        Me.RotatingCircle1.RotationSpeed = 100
        Me.RotatingCircle1.Size = New System.Drawing.Size(233, 257)
        Me.RotatingCircle1.SpokeThickness = 4
        Me.RotatingCircle1.StylePreset = Unique.CAIRS.UI.RotatingCircle.StylePresets.MacOSX
        Me.RotatingCircle1.TabIndex = 0
        Me.RotatingCircle1.Text = "RotatingCircle1"
        '
        'facilitiesPanel
        '
        Me.facilitiesPanel.Controls.Add(Me.RotatingCircle3)
        Me.facilitiesPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.facilitiesPanel.Location = New System.Drawing.Point(0, 18)
        Me.facilitiesPanel.Name = "facilitiesPanel"
        Me.facilitiesPanel.Size = New System.Drawing.Size(467, 97)
        Me.facilitiesPanel.TabIndex = 0
        '
        'RotatingCircle3
        '
        Me.RotatingCircle3.Active = True
        Me.RotatingCircle3.Color = System.Drawing.Color.DarkGray
        Me.RotatingCircle3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RotatingCircle3.InnerCircleRadius = 8
        Me.RotatingCircle3.Location = New System.Drawing.Point(0, 0)
        Me.RotatingCircle3.Name = "RotatingCircle3"
        Me.RotatingCircle3.NumberSpoke = 10
        Me.RotatingCircle3.OuterCircleRadius = 10
        Me.RotatingCircle3.RotationSpeed = 100
        Me.RotatingCircle3.Size = New System.Drawing.Size(467, 97)
        Me.RotatingCircle3.SpokeThickness = 4
        Me.RotatingCircle3.StylePreset = Unique.CAIRS.UI.RotatingCircle.StylePresets.MacOSX
        Me.RotatingCircle3.TabIndex = 1
        Me.RotatingCircle3.Text = "RotatingCircle3"
        '
        'eandsPanel
        '
        Me.eandsPanel.Controls.Add(Me.RotatingCircle4)
        Me.eandsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.eandsPanel.Location = New System.Drawing.Point(0, 18)
        Me.eandsPanel.Name = "eandsPanel"
        Me.eandsPanel.Size = New System.Drawing.Size(995, 233)
        Me.eandsPanel.TabIndex = 0
        '
        'RotatingCircle4
        '
        Me.RotatingCircle4.Active = True
        Me.RotatingCircle4.Color = System.Drawing.Color.DarkGray
        Me.RotatingCircle4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RotatingCircle4.InnerCircleRadius = 8
        Me.RotatingCircle4.Location = New System.Drawing.Point(0, 0)
        Me.RotatingCircle4.Name = "RotatingCircle4"
        Me.RotatingCircle4.NumberSpoke = 10
        Me.RotatingCircle4.OuterCircleRadius = 10
        Me.RotatingCircle4.RotationSpeed = 100
        Me.RotatingCircle4.Size = New System.Drawing.Size(995, 233)
        Me.RotatingCircle4.SpokeThickness = 4
        Me.RotatingCircle4.StylePreset = Unique.CAIRS.UI.RotatingCircle.StylePresets.MacOSX
        Me.RotatingCircle4.TabIndex = 1
        Me.RotatingCircle4.Text = "RotatingCircle4"
        '
        'mhgPanel
        '
        Me.mhgPanel.Controls.Add(Me.lblHuntPreLoadMessage)
        Me.mhgPanel.Controls.Add(Me.RotatingCircle6)
        Me.mhgPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mhgPanel.Location = New System.Drawing.Point(0, 18)
        Me.mhgPanel.Name = "mhgPanel"
        Me.mhgPanel.Size = New System.Drawing.Size(467, 97)
        Me.mhgPanel.TabIndex = 0
        '
        'lblHuntPreLoadMessage
        '
        Me.lblHuntPreLoadMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHuntPreLoadMessage.Location = New System.Drawing.Point(0, 0)
        Me.lblHuntPreLoadMessage.Name = "lblHuntPreLoadMessage"
        Me.lblHuntPreLoadMessage.Size = New System.Drawing.Size(467, 97)
        Me.lblHuntPreLoadMessage.TabIndex = 2
        Me.lblHuntPreLoadMessage.Text = "Select a Site and Switch to Load"
        Me.lblHuntPreLoadMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RotatingCircle6
        '
        Me.RotatingCircle6.Active = True
        Me.RotatingCircle6.Color = System.Drawing.Color.DarkGray
        Me.RotatingCircle6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RotatingCircle6.InnerCircleRadius = 8
        Me.RotatingCircle6.Location = New System.Drawing.Point(0, 0)
        Me.RotatingCircle6.Name = "RotatingCircle6"
        Me.RotatingCircle6.NumberSpoke = 10
        Me.RotatingCircle6.OuterCircleRadius = 10
        Me.RotatingCircle6.RotationSpeed = 100
        Me.RotatingCircle6.Size = New System.Drawing.Size(467, 97)
        Me.RotatingCircle6.SpokeThickness = 4
        Me.RotatingCircle6.StylePreset = Unique.CAIRS.UI.RotatingCircle.StylePresets.MacOSX
        Me.RotatingCircle6.TabIndex = 1
        Me.RotatingCircle6.Text = "RotatingCircle6"
        '
        'spdGrpPanel
        '
        Me.spdGrpPanel.Controls.Add(Me.RotatingCircle10)
        Me.spdGrpPanel.Location = New System.Drawing.Point(0, 18)
        Me.spdGrpPanel.Name = "spdGrpPanel"
        Me.spdGrpPanel.Size = New System.Drawing.Size(467, 97)
        Me.spdGrpPanel.TabIndex = 30
        '
        'RotatingCircle10
        '
        Me.RotatingCircle10.Active = True
        Me.RotatingCircle10.Color = System.Drawing.Color.DarkGray
        Me.RotatingCircle10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RotatingCircle10.InnerCircleRadius = 8
        Me.RotatingCircle10.Location = New System.Drawing.Point(0, 0)
        Me.RotatingCircle10.Name = "RotatingCircle10"
        Me.RotatingCircle10.NumberSpoke = 10
        Me.RotatingCircle10.OuterCircleRadius = 10
        Me.RotatingCircle10.RotationSpeed = 100
        Me.RotatingCircle10.Size = New System.Drawing.Size(467, 97)
        Me.RotatingCircle10.SpokeThickness = 4
        Me.RotatingCircle10.StylePreset = Unique.CAIRS.UI.RotatingCircle.StylePresets.MacOSX
        Me.RotatingCircle10.TabIndex = 2
        Me.RotatingCircle10.Text = "RotatingCircle10"
        '
        'spdPanel
        '
        Me.spdPanel.Controls.Add(Me.RotatingCircle7)
        Me.spdPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spdPanel.Location = New System.Drawing.Point(0, 18)
        Me.spdPanel.Name = "spdPanel"
        Me.spdPanel.Size = New System.Drawing.Size(467, 113)
        Me.spdPanel.TabIndex = 0
        '
        'RotatingCircle7
        '
        Me.RotatingCircle7.Active = True
        Me.RotatingCircle7.Color = System.Drawing.Color.DarkGray
        Me.RotatingCircle7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RotatingCircle7.InnerCircleRadius = 8
        Me.RotatingCircle7.Location = New System.Drawing.Point(0, 0)
        Me.RotatingCircle7.Name = "RotatingCircle7"
        Me.RotatingCircle7.NumberSpoke = 10
        Me.RotatingCircle7.OuterCircleRadius = 10
        Me.RotatingCircle7.RotationSpeed = 100
        Me.RotatingCircle7.Size = New System.Drawing.Size(467, 113)
        Me.RotatingCircle7.SpokeThickness = 4
        Me.RotatingCircle7.StylePreset = Unique.CAIRS.UI.RotatingCircle.StylePresets.MacOSX
        Me.RotatingCircle7.TabIndex = 1
        Me.RotatingCircle7.Text = "RotatingCircle7"
        '
        'btnPanel
        '
        Me.btnPanel.Controls.Add(Me.RotatingCircle2)
        Me.btnPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPanel.Location = New System.Drawing.Point(0, 18)
        Me.btnPanel.Name = "btnPanel"
        Me.btnPanel.Size = New System.Drawing.Size(271, 229)
        Me.btnPanel.TabIndex = 0
        '
        'RotatingCircle2
        '
        Me.RotatingCircle2.Active = True
        Me.RotatingCircle2.Color = System.Drawing.Color.DarkGray
        Me.RotatingCircle2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RotatingCircle2.InnerCircleRadius = 8
        Me.RotatingCircle2.Location = New System.Drawing.Point(0, 0)
        Me.RotatingCircle2.Name = "RotatingCircle2"
        Me.RotatingCircle2.NumberSpoke = 10
        Me.RotatingCircle2.OuterCircleRadius = 10
        Me.RotatingCircle2.RotationSpeed = 100
        Me.RotatingCircle2.Size = New System.Drawing.Size(271, 229)
        Me.RotatingCircle2.SpokeThickness = 4
        Me.RotatingCircle2.StylePreset = Unique.CAIRS.UI.RotatingCircle.StylePresets.MacOSX
        Me.RotatingCircle2.TabIndex = 1
        Me.RotatingCircle2.Text = "RotatingCircle2"
        '
        'acctsForCallsPanel
        '
        Me.acctsForCallsPanel.Controls.Add(Me.RotatingCircle8)
        Me.acctsForCallsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.acctsForCallsPanel.Location = New System.Drawing.Point(0, 18)
        Me.acctsForCallsPanel.Name = "acctsForCallsPanel"
        Me.acctsForCallsPanel.Size = New System.Drawing.Size(429, 229)
        Me.acctsForCallsPanel.TabIndex = 0
        '
        'RotatingCircle8
        '
        Me.RotatingCircle8.Active = True
        Me.RotatingCircle8.Color = System.Drawing.Color.DarkGray
        Me.RotatingCircle8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RotatingCircle8.InnerCircleRadius = 8
        Me.RotatingCircle8.Location = New System.Drawing.Point(0, 0)
        Me.RotatingCircle8.Name = "RotatingCircle8"
        Me.RotatingCircle8.NumberSpoke = 10
        Me.RotatingCircle8.OuterCircleRadius = 10
        Me.RotatingCircle8.RotationSpeed = 100
        Me.RotatingCircle8.Size = New System.Drawing.Size(429, 229)
        Me.RotatingCircle8.SpokeThickness = 4
        Me.RotatingCircle8.StylePreset = Unique.CAIRS.UI.RotatingCircle.StylePresets.MacOSX
        Me.RotatingCircle8.TabIndex = 1
        Me.RotatingCircle8.Text = "RotatingCircle8"
        '
        'deviceDispPanel
        '
        Me.deviceDispPanel.AutoScroll = True
        Me.deviceDispPanel.Controls.Add(Me.RotatingCircle9)
        Me.deviceDispPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.deviceDispPanel.Location = New System.Drawing.Point(0, 18)
        Me.deviceDispPanel.Name = "deviceDispPanel"
        Me.deviceDispPanel.Size = New System.Drawing.Size(429, 205)
        Me.deviceDispPanel.TabIndex = 28
        '
        'RotatingCircle9
        '
        Me.RotatingCircle9.Active = True
        Me.RotatingCircle9.Color = System.Drawing.Color.DarkGray
        Me.RotatingCircle9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RotatingCircle9.InnerCircleRadius = 8
        Me.RotatingCircle9.Location = New System.Drawing.Point(0, 0)
        Me.RotatingCircle9.Name = "RotatingCircle9"
        Me.RotatingCircle9.NumberSpoke = 10
        Me.RotatingCircle9.OuterCircleRadius = 10
        Me.RotatingCircle9.RotationSpeed = 100
        Me.RotatingCircle9.Size = New System.Drawing.Size(429, 205)
        Me.RotatingCircle9.SpokeThickness = 4
        Me.RotatingCircle9.StylePreset = Unique.CAIRS.UI.RotatingCircle.StylePresets.MacOSX
        Me.RotatingCircle9.TabIndex = 1
        Me.RotatingCircle9.Text = "RotatingCircle9"
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Faster
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Horizontal
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane2.DockedBefore = New System.Guid("fddeaa0d-1945-4aa5-8720-78f4596bdb71")
        DockableControlPane7.Control = Me.detailsPanel
        DockableControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(607, 339, 200, 100)
        DockableControlPane7.Size = New System.Drawing.Size(66, 100)
        DockableControlPane7.Text = "Device Properties"
        DockableGroupPane6.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane11.Control = Me.facilitiesPanel
        DockableControlPane11.OriginalControlBounds = New System.Drawing.Rectangle(582, 285, 200, 100)
        DockableControlPane11.Size = New System.Drawing.Size(100, 100)
        DockableControlPane11.Text = "Facilities"
        DockableControlPane12.Control = Me.eandsPanel
        DockableControlPane12.OriginalControlBounds = New System.Drawing.Rectangle(70, 285, 200, 100)
        DockableControlPane12.Size = New System.Drawing.Size(100, 100)
        DockableControlPane12.Text = "Equipment and Services"
        DockableControlPane14.Control = Me.mhgPanel
        DockableControlPane14.OriginalControlBounds = New System.Drawing.Rectangle(164, 164, 200, 100)
        DockableControlPane14.Size = New System.Drawing.Size(100, 100)
        DockableControlPane14.Text = "Multiline Hunt Group"
        DockableControlPane15.Control = Me.spdGrpPanel
        DockableControlPane15.OriginalControlBounds = New System.Drawing.Rectangle(656, 513, 200, 100)
        DockableControlPane15.Size = New System.Drawing.Size(100, 100)
        DockableControlPane15.Text = "Speed Dial Group"
        DockableGroupPane6.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane11, DockableControlPane12, DockableControlPane14, DockableControlPane15})
        DockableGroupPane6.Size = New System.Drawing.Size(133, 100)
        DockableControlPane10.Control = Me.spdPanel
        DockableControlPane10.OriginalControlBounds = New System.Drawing.Rectangle(582, 164, 200, 100)
        DockableControlPane10.Size = New System.Drawing.Size(100, 95)
        DockableControlPane10.Text = "Speed Dial Members"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableGroupPane6, DockableControlPane10})
        DockableGroupPane1.SelectedTabIndex = 1
        DockableGroupPane1.Size = New System.Drawing.Size(133, 100)
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane7, DockableGroupPane1})
        DockAreaPane2.SelectedTabIndex = 1
        DockAreaPane2.Size = New System.Drawing.Size(705, 275)
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane1.DockedBefore = New System.Guid("3a43dafc-36f7-4ad3-9e4d-4d8bbab41452")
        DockableControlPane4.Control = Me.btnPanel
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(706, 411, 200, 100)
        DockableControlPane4.Size = New System.Drawing.Size(77, 100)
        DockableControlPane4.Text = "Button Properties"
        DockableGroupPane3.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane2.Control = Me.acctsForCallsPanel
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(880, 285, 200, 100)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Account Management"
        DockableControlPane8.Closed = True
        DockableControlPane8.Control = Me.deviceDispPanel
        DockableControlPane8.OriginalControlBounds = New System.Drawing.Rectangle(515, 517, 200, 100)
        DockableControlPane8.Size = New System.Drawing.Size(100, 100)
        DockableControlPane8.Text = "Device Display"
        DockableGroupPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableControlPane8})
        DockableGroupPane3.Size = New System.Drawing.Size(122, 100)
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4, DockableGroupPane3})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(705, 247)
        DockAreaPane1.UnfilledSize = New System.Drawing.Size(1495, 100)
        DockAreaPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1944, 314)
        DockAreaPane4.Size = New System.Drawing.Size(467, 253)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane2, DockAreaPane1, DockAreaPane4})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.SmoothRectangularDotted
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.JustCheckedActive
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Standard
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 527)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(705, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 527)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(705, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 527)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(705, 0)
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
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow10)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(705, 280)
        Me.WindowDockingArea1.TabIndex = 27
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.detailsPanel)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(233, 275)
        Me.DockableWindow1.TabIndex = 30
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.facilitiesPanel)
        Me.DockableWindow6.Location = New System.Drawing.Point(238, 0)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(467, 117)
        Me.DockableWindow6.TabIndex = 31
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.eandsPanel)
        Me.DockableWindow5.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(995, 253)
        Me.DockableWindow5.TabIndex = 32
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.mhgPanel)
        Me.DockableWindow3.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(467, 117)
        Me.DockableWindow3.TabIndex = 33
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.spdGrpPanel)
        Me.DockableWindow2.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(467, 117)
        Me.DockableWindow2.TabIndex = 34
        '
        'DockableWindow10
        '
        Me.DockableWindow10.Controls.Add(Me.spdPanel)
        Me.DockableWindow10.Location = New System.Drawing.Point(238, 144)
        Me.DockableWindow10.Name = "DockableWindow10"
        Me.DockableWindow10.Owner = Me.UltraDockManager1
        Me.DockableWindow10.Size = New System.Drawing.Size(467, 131)
        Me.DockableWindow10.TabIndex = 35
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow7)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow8)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow9)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 280)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(705, 247)
        Me.WindowDockingArea2.TabIndex = 29
        '
        'DockableWindow7
        '
        Me.DockableWindow7.Controls.Add(Me.btnPanel)
        Me.DockableWindow7.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow7.Name = "DockableWindow7"
        Me.DockableWindow7.Owner = Me.UltraDockManager1
        Me.DockableWindow7.Size = New System.Drawing.Size(271, 247)
        Me.DockableWindow7.TabIndex = 36
        '
        'DockableWindow8
        '
        Me.DockableWindow8.Controls.Add(Me.acctsForCallsPanel)
        Me.DockableWindow8.Location = New System.Drawing.Point(276, 0)
        Me.DockableWindow8.Name = "DockableWindow8"
        Me.DockableWindow8.Owner = Me.UltraDockManager1
        Me.DockableWindow8.Size = New System.Drawing.Size(429, 247)
        Me.DockableWindow8.TabIndex = 37
        '
        'DockableWindow9
        '
        Me.DockableWindow9.Controls.Add(Me.deviceDispPanel)
        Me.DockableWindow9.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow9.Name = "DockableWindow9"
        Me.DockableWindow9.Owner = Me.UltraDockManager1
        Me.DockableWindow9.Size = New System.Drawing.Size(429, 225)
        Me.DockableWindow9.TabIndex = 38
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(467, 253)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'FrmConfSetDetailsNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(705, 550)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Name = "FrmConfSetDetailsNew"
        Me.Text = "New Configured Set"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        Me.detailsPanel.ResumeLayout(False)
        Me.facilitiesPanel.ResumeLayout(False)
        Me.eandsPanel.ResumeLayout(False)
        Me.mhgPanel.ResumeLayout(False)
        Me.spdGrpPanel.ResumeLayout(False)
        Me.spdPanel.ResumeLayout(False)
        Me.btnPanel.ResumeLayout(False)
        Me.acctsForCallsPanel.ResumeLayout(False)
        Me.deviceDispPanel.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow10.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow7.ResumeLayout(False)
        Me.DockableWindow8.ResumeLayout(False)
        Me.DockableWindow9.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
