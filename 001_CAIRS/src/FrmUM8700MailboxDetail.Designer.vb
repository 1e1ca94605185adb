<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmUM8700MailboxDetail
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
        Me.components = New System.ComponentModel.Container()
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("098871c9-1241-45f1-a59e-b46b796083ac"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("5bb9ead9-60fa-49a6-9765-5394e5c1d3a7"), New System.Guid("fc1ad177-44ed-451d-8eb0-d029da4af510"), 0, New System.Guid("098871c9-1241-45f1-a59e-b46b796083ac"), 0)
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("05c00f8d-2560-4896-b889-1de9dc621b9f"), New System.Guid("180e9848-cf85-49d9-947e-ee5d312f3d24"), -1, New System.Guid("098871c9-1241-45f1-a59e-b46b796083ac"), -1)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("75bc709b-1aea-40ae-b583-6581a68d9c5e"), New System.Guid("180e9848-cf85-49d9-947e-ee5d312f3d24"), -1, New System.Guid("05c00f8d-2560-4896-b889-1de9dc621b9f"), 1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("6040b3ab-90ba-44aa-b610-7709350f24af"), New System.Guid("8ae37847-d3cc-4924-ae42-958f2c4f9e41"), -1, New System.Guid("05c00f8d-2560-4896-b889-1de9dc621b9f"), 1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("ba01d165-a065-4e55-932e-a2274580bead"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("45fa34e3-7d73-49e4-a887-a225b18dc44b"), New System.Guid("491bda8f-9d06-43e7-b6b2-0a3ef9e6b45e"), 0, New System.Guid("ba01d165-a065-4e55-932e-a2274580bead"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("491bda8f-9d06-43e7-b6b2-0a3ef9e6b45e"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("fc1ad177-44ed-451d-8eb0-d029da4af510"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("8ae37847-d3cc-4924-ae42-958f2c4f9e41"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("180e9848-cf85-49d9-947e-ee5d312f3d24"))
        Me.grpMain = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcMain = New CAIRS.AddModifyDisplayControl()
        Me.grpDistributionList = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcDistributionList = New CAIRS.AddModifyDisplayControl()
        Me.grpSubscriber = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcSubscriber = New CAIRS.AddModifyDisplayControl()
        Me.grpCallProcessor = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcCallProcessor = New CAIRS.AddModifyDisplayControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMain.SuspendLayout()
        CType(Me.grpDistributionList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDistributionList.SuspendLayout()
        CType(Me.grpSubscriber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSubscriber.SuspendLayout()
        CType(Me.grpCallProcessor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCallProcessor.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.WindowDockingArea6.SuspendLayout()
        Me.WindowDockingArea1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpMain
        '
        Me.grpMain.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded
        Me.grpMain.Controls.Add(Me.amcMain)
        Me.grpMain.Location = New System.Drawing.Point(0, 19)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Size = New System.Drawing.Size(436, 354)
        Me.grpMain.TabIndex = 21
        Me.grpMain.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'amcMain
        '
        Me.amcMain.BackColor = System.Drawing.Color.White
        Me.amcMain.BannerImage = Nothing
        Me.amcMain.BannerLabelText = Nothing
        Me.amcMain.BannerVisible = False
        Me.amcMain.Caption = Nothing
        Me.amcMain.DefaultCustomDisplayDataset = Nothing
        Me.amcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcMain.DontRetrieveDropDown = Nothing
        Me.amcMain.IsValidateParticularFields = False
        Me.amcMain.Location = New System.Drawing.Point(2, 3)
        Me.amcMain.LstLimitFieldVisibility = Nothing
        Me.amcMain.MetaEditManager = Nothing
        Me.amcMain.ModelState = Nothing
        Me.amcMain.Name = "amcMain"
        Me.amcMain.ShowBannerCaption = False
        Me.amcMain.ShowCaption = False
        Me.amcMain.ShowCardView = True
        Me.amcMain.ShowImageSelectorOnByteField = True
        Me.amcMain.Size = New System.Drawing.Size(432, 349)
        Me.amcMain.SkipLoadIndicator = False
        Me.amcMain.SuspendDisplayCustomizationChangeSaving = False
        Me.amcMain.TabIndex = 0
        '
        'grpDistributionList
        '
        Me.grpDistributionList.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded
        Me.grpDistributionList.Controls.Add(Me.amcDistributionList)
        Me.grpDistributionList.Location = New System.Drawing.Point(0, 19)
        Me.grpDistributionList.Name = "grpDistributionList"
        Me.grpDistributionList.Size = New System.Drawing.Size(436, 173)
        Me.grpDistributionList.TabIndex = 22
        Me.grpDistributionList.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'amcDistributionList
        '
        Me.amcDistributionList.BackColor = System.Drawing.Color.White
        Me.amcDistributionList.BannerImage = Nothing
        Me.amcDistributionList.BannerLabelText = Nothing
        Me.amcDistributionList.BannerVisible = False
        Me.amcDistributionList.Caption = Nothing
        Me.amcDistributionList.DefaultCustomDisplayDataset = Nothing
        Me.amcDistributionList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcDistributionList.DontRetrieveDropDown = Nothing
        Me.amcDistributionList.IsValidateParticularFields = False
        Me.amcDistributionList.Location = New System.Drawing.Point(2, 3)
        Me.amcDistributionList.LstLimitFieldVisibility = Nothing
        Me.amcDistributionList.MetaEditManager = Nothing
        Me.amcDistributionList.ModelState = Nothing
        Me.amcDistributionList.Name = "amcDistributionList"
        Me.amcDistributionList.ShowBannerCaption = False
        Me.amcDistributionList.ShowCaption = False
        Me.amcDistributionList.ShowCardView = True
        Me.amcDistributionList.ShowImageSelectorOnByteField = True
        Me.amcDistributionList.Size = New System.Drawing.Size(432, 168)
        Me.amcDistributionList.SkipLoadIndicator = False
        Me.amcDistributionList.SuspendDisplayCustomizationChangeSaving = False
        Me.amcDistributionList.TabIndex = 0
        '
        'grpSubscriber
        '
        Me.grpSubscriber.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded
        Me.grpSubscriber.Controls.Add(Me.amcSubscriber)
        Me.grpSubscriber.Location = New System.Drawing.Point(0, 19)
        Me.grpSubscriber.Name = "grpSubscriber"
        Me.grpSubscriber.Size = New System.Drawing.Size(637, 576)
        Me.grpSubscriber.TabIndex = 22
        Me.grpSubscriber.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'amcSubscriber
        '
        Me.amcSubscriber.BackColor = System.Drawing.Color.White
        Me.amcSubscriber.BannerImage = Nothing
        Me.amcSubscriber.BannerLabelText = Nothing
        Me.amcSubscriber.BannerVisible = False
        Me.amcSubscriber.Caption = Nothing
        Me.amcSubscriber.DefaultCustomDisplayDataset = Nothing
        Me.amcSubscriber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcSubscriber.DontRetrieveDropDown = Nothing
        Me.amcSubscriber.IsValidateParticularFields = False
        Me.amcSubscriber.Location = New System.Drawing.Point(2, 3)
        Me.amcSubscriber.LstLimitFieldVisibility = Nothing
        Me.amcSubscriber.MetaEditManager = Nothing
        Me.amcSubscriber.ModelState = Nothing
        Me.amcSubscriber.Name = "amcSubscriber"
        Me.amcSubscriber.ShowBannerCaption = False
        Me.amcSubscriber.ShowCaption = False
        Me.amcSubscriber.ShowCardView = True
        Me.amcSubscriber.ShowImageSelectorOnByteField = True
        Me.amcSubscriber.Size = New System.Drawing.Size(633, 571)
        Me.amcSubscriber.SkipLoadIndicator = False
        Me.amcSubscriber.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSubscriber.TabIndex = 0
        '
        'grpCallProcessor
        '
        Me.grpCallProcessor.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded
        Me.grpCallProcessor.Controls.Add(Me.amcCallProcessor)
        Me.grpCallProcessor.Location = New System.Drawing.Point(0, 19)
        Me.grpCallProcessor.Name = "grpCallProcessor"
        Me.grpCallProcessor.Size = New System.Drawing.Size(436, 271)
        Me.grpCallProcessor.TabIndex = 23
        Me.grpCallProcessor.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'amcCallProcessor
        '
        Me.amcCallProcessor.BackColor = System.Drawing.Color.White
        Me.amcCallProcessor.BannerImage = Nothing
        Me.amcCallProcessor.BannerLabelText = Nothing
        Me.amcCallProcessor.BannerVisible = False
        Me.amcCallProcessor.Caption = Nothing
        Me.amcCallProcessor.DefaultCustomDisplayDataset = Nothing
        Me.amcCallProcessor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcCallProcessor.DontRetrieveDropDown = Nothing
        Me.amcCallProcessor.IsValidateParticularFields = False
        Me.amcCallProcessor.Location = New System.Drawing.Point(2, 3)
        Me.amcCallProcessor.LstLimitFieldVisibility = Nothing
        Me.amcCallProcessor.MetaEditManager = Nothing
        Me.amcCallProcessor.ModelState = Nothing
        Me.amcCallProcessor.Name = "amcCallProcessor"
        Me.amcCallProcessor.ShowBannerCaption = False
        Me.amcCallProcessor.ShowCaption = False
        Me.amcCallProcessor.ShowCardView = True
        Me.amcCallProcessor.ShowImageSelectorOnByteField = True
        Me.amcCallProcessor.Size = New System.Drawing.Size(432, 266)
        Me.amcCallProcessor.SkipLoadIndicator = False
        Me.amcCallProcessor.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCallProcessor.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.StandardSpeedPlus10
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Office2007
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("ba01d165-a065-4e55-932e-a2274580bead")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1652, 333)
        DockableControlPane1.Control = Me.grpMain
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(30, 12, 284, 96)
        DockableControlPane1.Size = New System.Drawing.Size(100, 140)
        DockableControlPane1.Text = "General Mailbox Settings"
        DockableGroupPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane2.Control = Me.grpDistributionList
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(46, 301, 284, 96)
        DockableControlPane2.Size = New System.Drawing.Size(100, 96)
        DockableControlPane2.Text = "Distribution List Settings"
        DockableControlPane3.Control = Me.grpCallProcessor
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(354, 301, 284, 96)
        DockableControlPane3.Size = New System.Drawing.Size(100, 122)
        DockableControlPane3.Text = "Call Processor Settings"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableControlPane3})
        DockableGroupPane1.Size = New System.Drawing.Size(100, 82)
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableGroupPane1})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(436, 595)
        DockAreaPane1.UnfilledSize = New System.Drawing.Size(332, 424)
        DockAreaPane2.DockedBefore = New System.Guid("491bda8f-9d06-43e7-b6b2-0a3ef9e6b45e")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2243, 329)
        DockableControlPane4.Control = Me.grpSubscriber
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(368, 18, 284, 96)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "Subscriber Mailbox Settings"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4})
        DockAreaPane2.Size = New System.Drawing.Size(637, 595)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(337, 444)
        DockAreaPane3.DockedBefore = New System.Guid("fc1ad177-44ed-451d-8eb0-d029da4af510")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(2243, 329)
        DockAreaPane3.Size = New System.Drawing.Size(341, 169)
        DockAreaPane4.DockedBefore = New System.Guid("8ae37847-d3cc-4924-ae42-958f2c4f9e41")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1652, 333)
        DockAreaPane4.Size = New System.Drawing.Size(372, 227)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(332, 424)
        DockAreaPane5.DockedBefore = New System.Guid("180e9848-cf85-49d9-947e-ee5d312f3d24")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1726, 549)
        DockAreaPane5.Size = New System.Drawing.Size(390, 197)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(337, 444)
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(1767, 283)
        DockAreaPane6.Size = New System.Drawing.Size(350, 235)
        DockAreaPane6.UnfilledSize = New System.Drawing.Size(332, 424)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredWindowWithIndicators
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio2005
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 424)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 24
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(664, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 424)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 25
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(664, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 26
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 424)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(664, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 27
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 28
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpMain)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(436, 373)
        Me.DockableWindow1.TabIndex = 32
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(341, 169)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpSubscriber)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(637, 595)
        Me.DockableWindow2.TabIndex = 35
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpDistributionList)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 378)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(436, 194)
        Me.DockableWindow3.TabIndex = 33
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpCallProcessor)
        Me.DockableWindow4.Location = New System.Drawing.Point(-10000, 246)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(436, 292)
        Me.DockableWindow4.TabIndex = 34
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Location = New System.Drawing.Point(441, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(637, 595)
        Me.WindowDockingArea6.TabIndex = 30
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(372, 227)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(441, 595)
        Me.WindowDockingArea1.TabIndex = 31
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(390, 197)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(350, 235)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'FrmUM8700MailboxDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1078, 618)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea6)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmUM8700MailboxDetail"
        Me.Text = "Mailbox Detail"
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea6, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMain.ResumeLayout(False)
        CType(Me.grpDistributionList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDistributionList.ResumeLayout(False)
        CType(Me.grpSubscriber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSubscriber.ResumeLayout(False)
        CType(Me.grpCallProcessor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCallProcessor.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.WindowDockingArea6.ResumeLayout(False)
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpMain As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents amcMain As CAIRS.AddModifyDisplayControl
    Friend WithEvents grpDistributionList As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents amcDistributionList As CAIRS.AddModifyDisplayControl
    Friend WithEvents grpSubscriber As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents amcSubscriber As CAIRS.AddModifyDisplayControl
    Friend WithEvents grpCallProcessor As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents amcCallProcessor As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea

End Class
