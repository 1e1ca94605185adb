<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCALTETIXConfigFileDetail
    Inherits FrmGenericEditDetails

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not components Is Nothing Then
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("ca74ad89-c913-4946-ae92-5d5e88f174a8"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("fd4190ab-872c-418e-b155-6675bc6a1462"), New System.Guid("ee1a8837-536a-4d2d-9056-669cec29f555"), 0, New System.Guid("ca74ad89-c913-4946-ae92-5d5e88f174a8"), 0)
        Dim DockableGroupPane2 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("ab913267-8297-49aa-adcc-623ae804ffa2"), New System.Guid("17389b83-2163-48dd-ab9d-2a1d2193ab24"), -1, New System.Guid("ca74ad89-c913-4946-ae92-5d5e88f174a8"), -1)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("d2688b9a-df06-43a0-a1c6-df5f5e66b792"), New System.Guid("17389b83-2163-48dd-ab9d-2a1d2193ab24"), 0, New System.Guid("ab913267-8297-49aa-adcc-623ae804ffa2"), 0)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("851d9532-e7ac-4fb0-8e30-98ab19a432ec"), New System.Guid("17389b83-2163-48dd-ab9d-2a1d2193ab24"), 1, New System.Guid("ab913267-8297-49aa-adcc-623ae804ffa2"), 2)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("d8878a51-8059-4ae5-92f5-e957757ba458"), New System.Guid("17389b83-2163-48dd-ab9d-2a1d2193ab24"), 2, New System.Guid("ab913267-8297-49aa-adcc-623ae804ffa2"), 1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("ba2c5a42-186e-4898-9150-e98d130d4311"))
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("0c37a4fb-5598-4783-8968-d908dc92d66d"), New System.Guid("fc9194c6-d75c-4215-8904-f097b8f05c41"), 0, New System.Guid("ba2c5a42-186e-4898-9150-e98d130d4311"), 0)
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("397ac330-23a9-4d9d-ac10-5ee221d42068"), New System.Guid("daf339c3-98cf-4234-856a-fb2e60b4d11f"), -1, New System.Guid("ba2c5a42-186e-4898-9150-e98d130d4311"), -1)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("fc9194c6-d75c-4215-8904-f097b8f05c41"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("ee1a8837-536a-4d2d-9056-669cec29f555"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("17389b83-2163-48dd-ab9d-2a1d2193ab24"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("daf339c3-98cf-4234-856a-fb2e60b4d11f"))
        Me.grpMain = New Infragistics.Win.Misc.UltraGroupBox
        Me.amcMain = New CAIRS.AddModifyDisplayControl
        Me.grpHelpTips = New Infragistics.Win.Misc.UltraGroupBox
        Me.cntHelpTips = New Unique.CAIRS.UI.Specialized.GoodBadList
        Me.grpXMLPreview = New Infragistics.Win.Misc.UltraGroupBox
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost
        Me.Viewer1 = New Unique.CAIRS.WPF.Element.XMLViewer.Viewer
        Me.grpTextPreview = New Infragistics.Win.Misc.UltraGroupBox
        Me.txtTextPreview = New System.Windows.Forms.TextBox
        Me.grpDataEntry = New Infragistics.Win.Misc.UltraGroupBox
        Me.cntDataEntry = New CAIRS.ReportGridControl
        Me.cntLiveTestData = New CAIRS.GlobalReportControl
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        CType(Me.grpMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMain.SuspendLayout()
        CType(Me.grpHelpTips, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHelpTips.SuspendLayout()
        CType(Me.grpXMLPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpXMLPreview.SuspendLayout()
        CType(Me.grpTextPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTextPreview.SuspendLayout()
        CType(Me.grpDataEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDataEntry.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.WindowDockingArea7.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpMain
        '
        Me.grpMain.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded
        Me.grpMain.Controls.Add(Me.amcMain)
        Me.grpMain.Location = New System.Drawing.Point(0, 19)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Size = New System.Drawing.Size(351, 236)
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
        Me.amcMain.Size = New System.Drawing.Size(347, 231)
        Me.amcMain.SkipLoadIndicator = False
        Me.amcMain.SuspendDisplayCustomizationChangeSaving = False
        Me.amcMain.TabIndex = 0
        '
        'grpHelpTips
        '
        Me.grpHelpTips.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded
        Me.grpHelpTips.Controls.Add(Me.cntHelpTips)
        Me.grpHelpTips.Location = New System.Drawing.Point(0, 19)
        Me.grpHelpTips.Name = "grpHelpTips"
        Me.grpHelpTips.Size = New System.Drawing.Size(716, 211)
        Me.grpHelpTips.TabIndex = 28
        Me.grpHelpTips.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'cntHelpTips
        '
        Me.cntHelpTips.DataSource = Nothing
        Me.cntHelpTips.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntHelpTips.Location = New System.Drawing.Point(2, 3)
        Me.cntHelpTips.Name = "cntHelpTips"
        Me.cntHelpTips.Size = New System.Drawing.Size(712, 206)
        Me.cntHelpTips.TabIndex = 0
        '
        'grpXMLPreview
        '
        Me.grpXMLPreview.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded
        Me.grpXMLPreview.Controls.Add(Me.ElementHost1)
        Me.grpXMLPreview.Location = New System.Drawing.Point(0, 19)
        Me.grpXMLPreview.Name = "grpXMLPreview"
        Me.grpXMLPreview.Size = New System.Drawing.Size(710, 211)
        Me.grpXMLPreview.TabIndex = 29
        Me.grpXMLPreview.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(706, 206)
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.Viewer1
        '
        'grpTextPreview
        '
        Me.grpTextPreview.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded
        Me.grpTextPreview.Controls.Add(Me.txtTextPreview)
        Me.grpTextPreview.Location = New System.Drawing.Point(0, 19)
        Me.grpTextPreview.Name = "grpTextPreview"
        Me.grpTextPreview.Size = New System.Drawing.Size(710, 211)
        Me.grpTextPreview.TabIndex = 28
        Me.grpTextPreview.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'txtTextPreview
        '
        Me.txtTextPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTextPreview.Location = New System.Drawing.Point(2, 3)
        Me.txtTextPreview.Multiline = True
        Me.txtTextPreview.Name = "txtTextPreview"
        Me.txtTextPreview.ReadOnly = True
        Me.txtTextPreview.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTextPreview.Size = New System.Drawing.Size(706, 206)
        Me.txtTextPreview.TabIndex = 0
        '
        'grpDataEntry
        '
        Me.grpDataEntry.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded
        Me.grpDataEntry.Controls.Add(Me.cntDataEntry)
        Me.grpDataEntry.Location = New System.Drawing.Point(0, 19)
        Me.grpDataEntry.Name = "grpDataEntry"
        Me.grpDataEntry.Size = New System.Drawing.Size(1072, 435)
        Me.grpDataEntry.TabIndex = 27
        Me.grpDataEntry.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'cntDataEntry
        '
        Me.cntDataEntry.AutoCloseReportList = True
        Me.cntDataEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntDataEntry.Location = New System.Drawing.Point(2, 3)
        Me.cntDataEntry.Name = "cntDataEntry"
        Me.cntDataEntry.Size = New System.Drawing.Size(1068, 430)
        Me.cntDataEntry.TabIndex = 0
        '
        'cntLiveTestData
        '
        Me.cntLiveTestData.Location = New System.Drawing.Point(0, 19)
        Me.cntLiveTestData.Name = "cntLiveTestData"
        Me.cntLiveTestData.PrimaryActionKey = Nothing
        Me.cntLiveTestData.ReportParentKey = Nothing
        Me.cntLiveTestData.RequireGuidField = False
        Me.cntLiveTestData.Size = New System.Drawing.Size(1072, 435)
        Me.cntLiveTestData.TabIndex = 27
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.VisualStudio2005
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.VerticalSplit
        DockAreaPane1.DockedBefore = New System.Guid("ba2c5a42-186e-4898-9150-e98d130d4311")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1901, 113)
        DockableControlPane1.Control = Me.grpMain
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(51, 27, 238, 162)
        DockableControlPane1.Size = New System.Drawing.Size(366, 58)
        DockableControlPane1.Text = "File Information"
        DockableGroupPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane2.Control = Me.grpHelpTips
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 200, 110)
        DockableControlPane2.Size = New System.Drawing.Size(100, 34)
        DockableControlPane2.Text = "Helpful Tips"
        DockableControlPane3.Control = Me.grpXMLPreview
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(521, 339, 238, 162)
        DockableControlPane3.Size = New System.Drawing.Size(88, 100)
        DockableControlPane3.Text = "XML Preview"
        DockableControlPane4.Control = Me.grpTextPreview
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(466, 132, 238, 162)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "Text Preview"
        DockableGroupPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableControlPane3, DockableControlPane4})
        DockableGroupPane2.Size = New System.Drawing.Size(747, 315)
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableGroupPane2})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(1072, 255)
        DockAreaPane3.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane3.DockedBefore = New System.Guid("fc9194c6-d75c-4215-8904-f097b8f05c41")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(2023, 738)
        DockableControlPane5.Control = Me.grpDataEntry
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(75, 272, 238, 162)
        DockableControlPane5.Size = New System.Drawing.Size(100, 93)
        DockableControlPane5.Text = "Data Entry"
        DockableControlPane6.Control = Me.cntLiveTestData
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 692, 469)
        DockableControlPane6.Size = New System.Drawing.Size(100, 100)
        DockableControlPane6.Text = "Test with Live Data"
        DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane5, DockableControlPane6})
        DockAreaPane3.Size = New System.Drawing.Size(1072, 479)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(1388, 270)
        DockAreaPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane4.DockedBefore = New System.Guid("ee1a8837-536a-4d2d-9056-669cec29f555")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(2023, 738)
        DockAreaPane4.Size = New System.Drawing.Size(694, 265)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(316, 638)
        DockAreaPane5.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane5.DockedBefore = New System.Guid("17389b83-2163-48dd-ab9d-2a1d2193ab24")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1957, 253)
        DockAreaPane5.Size = New System.Drawing.Size(316, 222)
        DockAreaPane6.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane6.DockedBefore = New System.Guid("daf339c3-98cf-4234-856a-fb2e60b4d11f")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(2275, 265)
        DockAreaPane6.Size = New System.Drawing.Size(557, 292)
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(458, 610)
        DockAreaPane7.Size = New System.Drawing.Size(606, 260)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LiveFloatingWindow
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.WindowsXPExplorerBar
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VisualStudio2005
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 571)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(912, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 571)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(912, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 571)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(912, 0)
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
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpMain)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(351, 255)
        Me.DockableWindow1.TabIndex = 27
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpHelpTips)
        Me.DockableWindow2.Location = New System.Drawing.Point(356, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(716, 232)
        Me.DockableWindow2.TabIndex = 28
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpXMLPreview)
        Me.DockableWindow5.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(710, 232)
        Me.DockableWindow5.TabIndex = 29
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpTextPreview)
        Me.DockableWindow3.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(710, 232)
        Me.DockableWindow3.TabIndex = 30
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpDataEntry)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(1072, 456)
        Me.DockableWindow4.TabIndex = 31
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(1072, 260)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea7.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(0, 260)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(1072, 479)
        Me.WindowDockingArea7.TabIndex = 26
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.cntLiveTestData)
        Me.DockableWindow6.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(1072, 456)
        Me.DockableWindow6.TabIndex = 32
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(694, 265)
        Me.WindowDockingArea6.TabIndex = 29
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(316, 222)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(557, 292)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(606, 260)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'FrmCALTETIXConfigFileDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1072, 762)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea7)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmCALTETIXConfigFileDetail"
        Me.Text = "CALTETIX Config File"
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea7, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMain.ResumeLayout(False)
        CType(Me.grpHelpTips, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHelpTips.ResumeLayout(False)
        CType(Me.grpXMLPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpXMLPreview.ResumeLayout(False)
        CType(Me.grpTextPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTextPreview.ResumeLayout(False)
        Me.grpTextPreview.PerformLayout()
        CType(Me.grpDataEntry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDataEntry.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.WindowDockingArea7.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents grpMain As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpDataEntry As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpTextPreview As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpXMLPreview As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents amcMain As CAIRS.AddModifyDisplayControl
    Friend WithEvents cntDataEntry As CAIRS.ReportGridControl
    Friend WithEvents txtTextPreview As System.Windows.Forms.TextBox
    Friend WithEvents grpHelpTips As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents cntHelpTips As Unique.CAIRS.UI.Specialized.GoodBadList
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend Viewer1 As Unique.CAIRS.WPF.Element.XMLViewer.Viewer
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents cntLiveTestData As CAIRS.GlobalReportControl
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea

End Class
