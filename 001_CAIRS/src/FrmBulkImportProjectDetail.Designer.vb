<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBulkImportProjectDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("60f6bd79-21e8-4011-a5bb-896cb8079304"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("85c3b62d-30c2-45aa-88bd-9a136529ce3f"), New System.Guid("600f4ac4-9d7c-4bad-89bd-112b93f2f36b"), 0, New System.Guid("60f6bd79-21e8-4011-a5bb-896cb8079304"), 0)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("db746cd4-07ce-45af-a6fe-975931dc7f33"), New System.Guid("4c1f4852-6527-4efc-af89-9eb0a96174b0"), -1, New System.Guid("60f6bd79-21e8-4011-a5bb-896cb8079304"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("7ca83b5d-81d0-4020-8026-770ffd621b41"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f6a55f66-4f81-413f-9bdd-ac62a5ba9685"), New System.Guid("2da7da33-9de6-48af-91a8-b8fe771325af"), 0, New System.Guid("7ca83b5d-81d0-4020-8026-770ffd621b41"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("fdf26908-9661-41d3-8ffe-1b11956d21b4"), New System.Guid("87e4e5ea-f031-4bde-abfe-f37dd9b44319"), -1, New System.Guid("7ca83b5d-81d0-4020-8026-770ffd621b41"), -1)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("600f4ac4-9d7c-4bad-89bd-112b93f2f36b"))
        Dim DockAreaPane9 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("87e4e5ea-f031-4bde-abfe-f37dd9b44319"))
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("4c1f4852-6527-4efc-af89-9eb0a96174b0"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("2da7da33-9de6-48af-91a8-b8fe771325af"))
        Me.grpMain = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcMain = New AddModifyDisplayControl()
        Me.grpImportSpecificSettings = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntImportSpecificSettings = New MultiModelEditControl()
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntImportFile = New ReportGridControl()
        Me.lblDeleteFileNote = New System.Windows.Forms.Label()
        Me.grpCiscoPhone = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntImportPhone = New ReportGridControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMain.SuspendLayout()
        CType(Me.grpImportSpecificSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpImportSpecificSettings.SuspendLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.grpCiscoPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCiscoPhone.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.WindowDockingArea7.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpMain
        '
        Me.grpMain.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.GlassRectangle
        Me.grpMain.Controls.Add(Me.amcMain)
        Me.grpMain.Location = New System.Drawing.Point(0, 19)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Size = New System.Drawing.Size(335, 327)
        Me.grpMain.TabIndex = 26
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
        Me.amcMain.Size = New System.Drawing.Size(331, 322)
        Me.amcMain.SkipLoadIndicator = False
        Me.amcMain.SuspendDisplayCustomizationChangeSaving = False
        Me.amcMain.TabIndex = 0
        '
        'grpImportSpecificSettings
        '
        Me.grpImportSpecificSettings.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.GlassRectangle
        Me.grpImportSpecificSettings.Controls.Add(Me.cntImportSpecificSettings)
        Me.grpImportSpecificSettings.Location = New System.Drawing.Point(0, 19)
        Me.grpImportSpecificSettings.Name = "grpImportSpecificSettings"
        Me.grpImportSpecificSettings.Size = New System.Drawing.Size(807, 327)
        Me.grpImportSpecificSettings.TabIndex = 29
        Me.grpImportSpecificSettings.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'cntImportSpecificSettings
        '
        Me.cntImportSpecificSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntImportSpecificSettings.LoadException = Nothing
        Me.cntImportSpecificSettings.Location = New System.Drawing.Point(2, 3)
        Me.cntImportSpecificSettings.MetaEditManager = Nothing
        Me.cntImportSpecificSettings.Name = "cntImportSpecificSettings"
        Me.cntImportSpecificSettings.Size = New System.Drawing.Size(803, 322)
        Me.cntImportSpecificSettings.TabIndex = 0
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.GlassRectangle
        Me.UltraGroupBox2.Controls.Add(Me.cntImportFile)
        Me.UltraGroupBox2.Controls.Add(Me.lblDeleteFileNote)
        Me.UltraGroupBox2.Location = New System.Drawing.Point(0, 19)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(416, 263)
        Me.UltraGroupBox2.TabIndex = 28
        Me.UltraGroupBox2.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'cntImportFile
        '
        Me.cntImportFile.AutoCloseReportList = True
        Me.cntImportFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntImportFile.Location = New System.Drawing.Point(2, 3)
        Me.cntImportFile.Name = "cntImportFile"
        Me.cntImportFile.ReportMenuModel = Nothing
        Me.cntImportFile.Size = New System.Drawing.Size(412, 236)
        Me.cntImportFile.TabIndex = 0
        '
        'lblDeleteFileNote
        '
        Me.lblDeleteFileNote.BackColor = System.Drawing.Color.Transparent
        Me.lblDeleteFileNote.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblDeleteFileNote.Location = New System.Drawing.Point(2, 239)
        Me.lblDeleteFileNote.Name = "lblDeleteFileNote"
        Me.lblDeleteFileNote.Size = New System.Drawing.Size(412, 22)
        Me.lblDeleteFileNote.TabIndex = 1
        Me.lblDeleteFileNote.Text = "*** Deleting a file will also delete the related Data to Import in this project. " & _
            "***"
        Me.lblDeleteFileNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpCiscoPhone
        '
        Me.grpCiscoPhone.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.GlassRectangle
        Me.grpCiscoPhone.Controls.Add(Me.cntImportPhone)
        Me.grpCiscoPhone.Location = New System.Drawing.Point(0, 19)
        Me.grpCiscoPhone.Name = "grpCiscoPhone"
        Me.grpCiscoPhone.Size = New System.Drawing.Size(726, 263)
        Me.grpCiscoPhone.TabIndex = 29
        Me.grpCiscoPhone.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'cntImportPhone
        '
        Me.cntImportPhone.AutoCloseReportList = True
        Me.cntImportPhone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntImportPhone.Location = New System.Drawing.Point(2, 3)
        Me.cntImportPhone.Name = "cntImportPhone"
        Me.cntImportPhone.ReportMenuModel = Nothing
        Me.cntImportPhone.Size = New System.Drawing.Size(722, 258)
        Me.cntImportPhone.TabIndex = 1
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.UltraFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Small
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane1.DockedBefore = New System.Guid("7ca83b5d-81d0-4020-8026-770ffd621b41")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(2085, 131)
        DockableControlPane3.Control = Me.grpMain
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(12, 12, 337, 217)
        DockableControlPane3.Size = New System.Drawing.Size(24, 100)
        DockableControlPane3.Text = "Project Information"
        DockableControlPane4.Control = Me.grpImportSpecificSettings
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 200, 110)
        DockableControlPane4.Size = New System.Drawing.Size(58, 100)
        DockableControlPane4.Text = "Import-Specific Settings"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3, DockableControlPane4})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(1147, 346)
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane2.DockedBefore = New System.Guid("600f4ac4-9d7c-4bad-89bd-112b93f2f36b")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1845, 678)
        DockableControlPane1.Control = Me.UltraGroupBox2
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(376, 25, 641, 217)
        DockableControlPane1.Size = New System.Drawing.Size(108, 97)
        DockableControlPane1.Text = "Import Files"
        DockableControlPane2.Control = Me.grpCiscoPhone
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 113, 1147, 431)
        DockableControlPane2.Size = New System.Drawing.Size(189, 100)
        DockableControlPane2.Text = "Data to Import"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
        DockAreaPane2.Size = New System.Drawing.Size(1147, 282)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(1147, 224)
        DockAreaPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane4.DockedBefore = New System.Guid("87e4e5ea-f031-4bde-abfe-f37dd9b44319")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1999, 175)
        DockAreaPane4.Size = New System.Drawing.Size(322, 239)
        DockAreaPane9.DockedBefore = New System.Guid("4c1f4852-6527-4efc-af89-9eb0a96174b0")
        DockAreaPane9.FloatingLocation = New System.Drawing.Point(2100, 443)
        DockAreaPane9.Size = New System.Drawing.Size(690, 265)
        DockAreaPane3.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane3.DockedBefore = New System.Guid("2da7da33-9de6-48af-91a8-b8fe771325af")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(2233, 252)
        DockAreaPane3.Size = New System.Drawing.Size(426, 280)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(1147, 224)
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1924, 606)
        DockAreaPane5.Size = New System.Drawing.Size(643, 225)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(1147, 224)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane4, DockAreaPane9, DockAreaPane3, DockAreaPane5})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.TransparentWindow
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillDockAreas
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.HotTrackRectangularBlue
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.List
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 633)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1147, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 633)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1147, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 633)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1147, 0)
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
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(1147, 351)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpMain)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(335, 346)
        Me.DockableWindow1.TabIndex = 26
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpImportSpecificSettings)
        Me.DockableWindow2.Location = New System.Drawing.Point(340, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(807, 346)
        Me.DockableWindow2.TabIndex = 27
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.UltraGroupBox2)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(416, 282)
        Me.DockableWindow3.TabIndex = 28
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea7.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(0, 351)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(1147, 282)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpCiscoPhone)
        Me.DockableWindow4.Location = New System.Drawing.Point(421, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(726, 282)
        Me.DockableWindow4.TabIndex = 29
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 351)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(322, 239)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(690, 265)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(426, 280)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(643, 225)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'FrmBulkImportProjectDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1147, 656)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea7)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmBulkImportProjectDetail"
        Me.Text = "Bulk Import Project"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea7, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMain.ResumeLayout(False)
        CType(Me.grpImportSpecificSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpImportSpecificSettings.ResumeLayout(False)
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        CType(Me.grpCiscoPhone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCiscoPhone.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.WindowDockingArea7.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpMain As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents amcMain As AddModifyDisplayControl
    Friend WithEvents cntImportFile As ReportGridControl
    Friend WithEvents grpCiscoPhone As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cntImportPhone As ReportGridControl
    Friend WithEvents lblDeleteFileNote As System.Windows.Forms.Label
    Friend WithEvents grpImportSpecificSettings As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents cntImportSpecificSettings As MultiModelEditControl
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea

End Class
