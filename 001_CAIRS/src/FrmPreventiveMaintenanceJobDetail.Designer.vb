<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPreventiveMaintenanceJobDetail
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
        Me.components = New System.ComponentModel.Container
        Dim Tab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab11 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab12 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab13 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim ScrollableControlPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("c852dd50-9adc-430e-bcc2-7d5a045fdaad"))
        Dim ControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("e9c87a17-4d2d-485d-b673-e75d780e4b99"), New System.Guid("728ba86f-730e-45e1-92d5-d5f414967137"), 0, New System.Guid("c852dd50-9adc-430e-bcc2-7d5a045fdaad"), 0)
        Dim ControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("202f9556-b0f8-4abe-8c3f-e96706bcae0d"), New System.Guid("09cd119b-5fa9-4a7c-a1e7-897f819b773f"), 0, New System.Guid("c852dd50-9adc-430e-bcc2-7d5a045fdaad"), 0)
        Dim ScrollableControlPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("e6c44ea4-dce1-4e63-9df3-b8ab15c89b12"))
        Dim DockableGroupPane2 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("5c6e57c6-ea96-45c4-8112-ba2d2d4c89f8"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("e6c44ea4-dce1-4e63-9df3-b8ab15c89b12"), -1)
        Dim ControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("340f889e-0941-4a4c-a5d4-e69f39737954"), New System.Guid("ef19f75b-d66d-4607-8b98-8450b17145be"), -1, New System.Guid("5c6e57c6-ea96-45c4-8112-ba2d2d4c89f8"), -1)
        Dim ControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("fbb9d132-7d10-4d0c-a0b8-bc9eaca770e6"), New System.Guid("5c78ac1a-7971-4911-898f-7e1e7c5157d4"), -1, New System.Guid("5c6e57c6-ea96-45c4-8112-ba2d2d4c89f8"), -1)
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("1f0730ab-014f-4c23-85ec-4f41a06f7d05"), New System.Guid("6c843589-f935-42f4-8daf-f1160404c05b"), -1, New System.Guid("e6c44ea4-dce1-4e63-9df3-b8ab15c89b12"), -1)
        Dim ControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("80d2678c-3919-4553-b345-5023830ead25"), New System.Guid("fbe77964-4696-4901-9e52-07919bba22eb"), -1, New System.Guid("1f0730ab-014f-4c23-85ec-4f41a06f7d05"), -1)
        Dim ControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("7fcf26cb-5127-4a51-af76-ddb0888395ff"), New System.Guid("7541d972-36ba-42cc-a484-5f4d17572961"), -1, New System.Guid("1f0730ab-014f-4c23-85ec-4f41a06f7d05"), -1)
        Dim ControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("0e6f9e88-4b71-4992-a9c6-afcd6675bb13"), New System.Guid("990ba353-35cd-408f-8a60-5f87753308de"), -1, New System.Guid("1f0730ab-014f-4c23-85ec-4f41a06f7d05"), -1)
        Dim ControlPane8 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("7469b387-c448-4051-9c60-2707bfa98707"), New System.Guid("6c843589-f935-42f4-8daf-f1160404c05b"), -1, New System.Guid("1f0730ab-014f-4c23-85ec-4f41a06f7d05"), -1)
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("ef19f75b-d66d-4607-8b98-8450b17145be"))
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("fbe77964-4696-4901-9e52-07919bba22eb"))
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("7541d972-36ba-42cc-a484-5f4d17572961"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("728ba86f-730e-45e1-92d5-d5f414967137"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("09cd119b-5fa9-4a7c-a1e7-897f819b773f"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("990ba353-35cd-408f-8a60-5f87753308de"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("6c843589-f935-42f4-8daf-f1160404c05b"))
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("5c78ac1a-7971-4911-898f-7e1e7c5157d4"))
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.amcSetDevice = New CAIRS.AddModifyDisplayControl
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.amcSubscriber = New CAIRS.AddModifyDisplayControl
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.amcCircuit = New CAIRS.AddModifyDisplayControl
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.amcAccount = New CAIRS.AddModifyDisplayControl
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.amcCellPhone = New CAIRS.AddModifyDisplayControl
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.amcAuthCode = New CAIRS.AddModifyDisplayControl
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.amcGeneralTask = New CAIRS.AddModifyDisplayControl
        Me.UltraTabPageControl8 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.amcLandRadio = New CAIRS.AddModifyDisplayControl
        Me.UltraTabPageControl9 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.amcAS5300Set = New CAIRS.AddModifyDisplayControl
        Me.UltraTabPageControl10 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.amcCiscoSet = New CAIRS.AddModifyDisplayControl
        Me.UltraTabPageControl11 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.amcHardware = New CAIRS.AddModifyDisplayControl
        Me.grpMain = New Infragistics.Win.Misc.UltraGroupBox
        Me.amcMain = New CAIRS.AddModifyDisplayControl
        Me.grpEmail = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdEmail = New CAIRS.GridControl
        Me.grpOrderTemplate = New Infragistics.Win.Misc.UltraGroupBox
        Me.amcOrderTemplate = New CAIRS.AddModifyDisplayControl
        Me.NoteManagerControl1 = New Unique.CAIRS.UI.NoteManagerControl
        Me.grpSchedule = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdSchedule = New CAIRS.GridControl
        Me.grpProcessLog = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdProcessLog = New CAIRS.GridControl
        Me.grpCreatedRecords = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdCreatedRecords = New CAIRS.GridControl
        Me.grpComponents = New Infragistics.Win.Misc.UltraGroupBox
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.grpComponentViewOptions = New Infragistics.Win.Misc.UltraGroupBox
        Me.chkComponentListView = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow7 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow8 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea10 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.UltraTabPageControl12 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.UltraTabPageControl13 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.amcStandardSetDevice = New CAIRS.AddModifyDisplayControl
        Me.amcBulkImportProject = New CAIRS.AddModifyDisplayControl
        Me.UltraTabPageControl1.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.UltraTabPageControl5.SuspendLayout()
        Me.UltraTabPageControl6.SuspendLayout()
        Me.UltraTabPageControl7.SuspendLayout()
        Me.UltraTabPageControl8.SuspendLayout()
        Me.UltraTabPageControl9.SuspendLayout()
        Me.UltraTabPageControl10.SuspendLayout()
        Me.UltraTabPageControl11.SuspendLayout()
        CType(Me.grpMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMain.SuspendLayout()
        CType(Me.grpEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEmail.SuspendLayout()
        CType(Me.grpOrderTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOrderTemplate.SuspendLayout()
        CType(Me.grpSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSchedule.SuspendLayout()
        CType(Me.grpProcessLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpProcessLog.SuspendLayout()
        CType(Me.grpCreatedRecords, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCreatedRecords.SuspendLayout()
        CType(Me.grpComponents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpComponents.SuspendLayout()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        CType(Me.grpComponentViewOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpComponentViewOptions.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.DockableWindow7.SuspendLayout()
        Me.DockableWindow8.SuspendLayout()
        Me.UltraTabPageControl12.SuspendLayout()
        Me.UltraTabPageControl13.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.amcSetDevice)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(628, 333)
        '
        'amcSetDevice
        '
        Me.amcSetDevice.AutoScroll = True
        Me.amcSetDevice.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcSetDevice.BackColor = System.Drawing.Color.White
        Me.amcSetDevice.BannerImage = Nothing
        Me.amcSetDevice.BannerLabelText = Nothing
        Me.amcSetDevice.BannerVisible = False
        Me.amcSetDevice.Caption = Nothing
        Me.amcSetDevice.DefaultCustomDisplayDataset = Nothing
        Me.amcSetDevice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcSetDevice.DontRetrieveDropDown = Nothing
        Me.amcSetDevice.IsValidateParticularFields = False
        Me.amcSetDevice.Location = New System.Drawing.Point(0, 0)
        Me.amcSetDevice.LstLimitFieldVisibility = Nothing
        Me.amcSetDevice.Margin = New System.Windows.Forms.Padding(4)
        Me.amcSetDevice.MetaEditManager = Nothing
        Me.amcSetDevice.ModelState = Nothing
        Me.amcSetDevice.Name = "amcSetDevice"
        Me.amcSetDevice.ShowBannerCaption = False
        Me.amcSetDevice.ShowCaption = True
        Me.amcSetDevice.ShowCardView = True
        Me.amcSetDevice.ShowImageSelectorOnByteField = True
        Me.amcSetDevice.Size = New System.Drawing.Size(628, 333)
        Me.amcSetDevice.SkipLoadIndicator = False
        Me.amcSetDevice.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSetDevice.TabIndex = 0
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.amcSubscriber)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(628, 333)
        '
        'amcSubscriber
        '
        Me.amcSubscriber.AutoScroll = True
        Me.amcSubscriber.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcSubscriber.BackColor = System.Drawing.Color.White
        Me.amcSubscriber.BannerImage = Nothing
        Me.amcSubscriber.BannerLabelText = Nothing
        Me.amcSubscriber.BannerVisible = False
        Me.amcSubscriber.Caption = Nothing
        Me.amcSubscriber.DefaultCustomDisplayDataset = Nothing
        Me.amcSubscriber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcSubscriber.DontRetrieveDropDown = Nothing
        Me.amcSubscriber.IsValidateParticularFields = False
        Me.amcSubscriber.Location = New System.Drawing.Point(0, 0)
        Me.amcSubscriber.LstLimitFieldVisibility = Nothing
        Me.amcSubscriber.Margin = New System.Windows.Forms.Padding(4)
        Me.amcSubscriber.MetaEditManager = Nothing
        Me.amcSubscriber.ModelState = Nothing
        Me.amcSubscriber.Name = "amcSubscriber"
        Me.amcSubscriber.ShowBannerCaption = False
        Me.amcSubscriber.ShowCaption = True
        Me.amcSubscriber.ShowCardView = True
        Me.amcSubscriber.ShowImageSelectorOnByteField = True
        Me.amcSubscriber.Size = New System.Drawing.Size(628, 333)
        Me.amcSubscriber.SkipLoadIndicator = False
        Me.amcSubscriber.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSubscriber.TabIndex = 0
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.amcCircuit)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(628, 333)
        '
        'amcCircuit
        '
        Me.amcCircuit.AutoScroll = True
        Me.amcCircuit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcCircuit.BackColor = System.Drawing.Color.White
        Me.amcCircuit.BannerImage = Nothing
        Me.amcCircuit.BannerLabelText = Nothing
        Me.amcCircuit.BannerVisible = False
        Me.amcCircuit.Caption = Nothing
        Me.amcCircuit.DefaultCustomDisplayDataset = Nothing
        Me.amcCircuit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcCircuit.DontRetrieveDropDown = Nothing
        Me.amcCircuit.IsValidateParticularFields = False
        Me.amcCircuit.Location = New System.Drawing.Point(0, 0)
        Me.amcCircuit.LstLimitFieldVisibility = Nothing
        Me.amcCircuit.Margin = New System.Windows.Forms.Padding(4)
        Me.amcCircuit.MetaEditManager = Nothing
        Me.amcCircuit.ModelState = Nothing
        Me.amcCircuit.Name = "amcCircuit"
        Me.amcCircuit.ShowBannerCaption = False
        Me.amcCircuit.ShowCaption = True
        Me.amcCircuit.ShowCardView = True
        Me.amcCircuit.ShowImageSelectorOnByteField = True
        Me.amcCircuit.Size = New System.Drawing.Size(628, 333)
        Me.amcCircuit.SkipLoadIndicator = False
        Me.amcCircuit.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCircuit.TabIndex = 0
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.amcAccount)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(628, 333)
        '
        'amcAccount
        '
        Me.amcAccount.AutoScroll = True
        Me.amcAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcAccount.BackColor = System.Drawing.Color.White
        Me.amcAccount.BannerImage = Nothing
        Me.amcAccount.BannerLabelText = Nothing
        Me.amcAccount.BannerVisible = False
        Me.amcAccount.Caption = Nothing
        Me.amcAccount.DefaultCustomDisplayDataset = Nothing
        Me.amcAccount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcAccount.DontRetrieveDropDown = Nothing
        Me.amcAccount.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcAccount.IsValidateParticularFields = False
        Me.amcAccount.Location = New System.Drawing.Point(0, 0)
        Me.amcAccount.LstLimitFieldVisibility = Nothing
        Me.amcAccount.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.amcAccount.MetaEditManager = Nothing
        Me.amcAccount.ModelState = Nothing
        Me.amcAccount.Name = "amcAccount"
        Me.amcAccount.ShowBannerCaption = False
        Me.amcAccount.ShowCaption = True
        Me.amcAccount.ShowCardView = True
        Me.amcAccount.ShowImageSelectorOnByteField = True
        Me.amcAccount.Size = New System.Drawing.Size(628, 333)
        Me.amcAccount.SkipLoadIndicator = False
        Me.amcAccount.SuspendDisplayCustomizationChangeSaving = False
        Me.amcAccount.TabIndex = 0
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.amcCellPhone)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(628, 333)
        '
        'amcCellPhone
        '
        Me.amcCellPhone.AutoScroll = True
        Me.amcCellPhone.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcCellPhone.BackColor = System.Drawing.Color.White
        Me.amcCellPhone.BannerImage = Nothing
        Me.amcCellPhone.BannerLabelText = Nothing
        Me.amcCellPhone.BannerVisible = False
        Me.amcCellPhone.Caption = Nothing
        Me.amcCellPhone.DefaultCustomDisplayDataset = Nothing
        Me.amcCellPhone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcCellPhone.DontRetrieveDropDown = Nothing
        Me.amcCellPhone.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcCellPhone.IsValidateParticularFields = False
        Me.amcCellPhone.Location = New System.Drawing.Point(0, 0)
        Me.amcCellPhone.LstLimitFieldVisibility = Nothing
        Me.amcCellPhone.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.amcCellPhone.MetaEditManager = Nothing
        Me.amcCellPhone.ModelState = Nothing
        Me.amcCellPhone.Name = "amcCellPhone"
        Me.amcCellPhone.ShowBannerCaption = False
        Me.amcCellPhone.ShowCaption = True
        Me.amcCellPhone.ShowCardView = True
        Me.amcCellPhone.ShowImageSelectorOnByteField = True
        Me.amcCellPhone.Size = New System.Drawing.Size(628, 333)
        Me.amcCellPhone.SkipLoadIndicator = False
        Me.amcCellPhone.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCellPhone.TabIndex = 0
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.amcAuthCode)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(628, 333)
        '
        'amcAuthCode
        '
        Me.amcAuthCode.AutoScroll = True
        Me.amcAuthCode.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcAuthCode.BackColor = System.Drawing.Color.White
        Me.amcAuthCode.BannerImage = Nothing
        Me.amcAuthCode.BannerLabelText = Nothing
        Me.amcAuthCode.BannerVisible = False
        Me.amcAuthCode.Caption = Nothing
        Me.amcAuthCode.DefaultCustomDisplayDataset = Nothing
        Me.amcAuthCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcAuthCode.DontRetrieveDropDown = Nothing
        Me.amcAuthCode.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcAuthCode.IsValidateParticularFields = False
        Me.amcAuthCode.Location = New System.Drawing.Point(0, 0)
        Me.amcAuthCode.LstLimitFieldVisibility = Nothing
        Me.amcAuthCode.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.amcAuthCode.MetaEditManager = Nothing
        Me.amcAuthCode.ModelState = Nothing
        Me.amcAuthCode.Name = "amcAuthCode"
        Me.amcAuthCode.ShowBannerCaption = False
        Me.amcAuthCode.ShowCaption = True
        Me.amcAuthCode.ShowCardView = True
        Me.amcAuthCode.ShowImageSelectorOnByteField = True
        Me.amcAuthCode.Size = New System.Drawing.Size(628, 333)
        Me.amcAuthCode.SkipLoadIndicator = False
        Me.amcAuthCode.SuspendDisplayCustomizationChangeSaving = False
        Me.amcAuthCode.TabIndex = 0
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.amcGeneralTask)
        Me.UltraTabPageControl7.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        Me.UltraTabPageControl7.Size = New System.Drawing.Size(628, 333)
        '
        'amcGeneralTask
        '
        Me.amcGeneralTask.AutoScroll = True
        Me.amcGeneralTask.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcGeneralTask.BackColor = System.Drawing.Color.White
        Me.amcGeneralTask.BannerImage = Nothing
        Me.amcGeneralTask.BannerLabelText = Nothing
        Me.amcGeneralTask.BannerVisible = False
        Me.amcGeneralTask.Caption = Nothing
        Me.amcGeneralTask.DefaultCustomDisplayDataset = Nothing
        Me.amcGeneralTask.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcGeneralTask.DontRetrieveDropDown = Nothing
        Me.amcGeneralTask.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcGeneralTask.IsValidateParticularFields = False
        Me.amcGeneralTask.Location = New System.Drawing.Point(0, 0)
        Me.amcGeneralTask.LstLimitFieldVisibility = Nothing
        Me.amcGeneralTask.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.amcGeneralTask.MetaEditManager = Nothing
        Me.amcGeneralTask.ModelState = Nothing
        Me.amcGeneralTask.Name = "amcGeneralTask"
        Me.amcGeneralTask.ShowBannerCaption = False
        Me.amcGeneralTask.ShowCaption = True
        Me.amcGeneralTask.ShowCardView = True
        Me.amcGeneralTask.ShowImageSelectorOnByteField = True
        Me.amcGeneralTask.Size = New System.Drawing.Size(628, 333)
        Me.amcGeneralTask.SkipLoadIndicator = False
        Me.amcGeneralTask.SuspendDisplayCustomizationChangeSaving = False
        Me.amcGeneralTask.TabIndex = 0
        '
        'UltraTabPageControl8
        '
        Me.UltraTabPageControl8.Controls.Add(Me.amcLandRadio)
        Me.UltraTabPageControl8.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl8.Name = "UltraTabPageControl8"
        Me.UltraTabPageControl8.Size = New System.Drawing.Size(628, 333)
        '
        'amcLandRadio
        '
        Me.amcLandRadio.AutoScroll = True
        Me.amcLandRadio.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcLandRadio.BackColor = System.Drawing.Color.White
        Me.amcLandRadio.BannerImage = Nothing
        Me.amcLandRadio.BannerLabelText = Nothing
        Me.amcLandRadio.BannerVisible = False
        Me.amcLandRadio.Caption = Nothing
        Me.amcLandRadio.DefaultCustomDisplayDataset = Nothing
        Me.amcLandRadio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcLandRadio.DontRetrieveDropDown = Nothing
        Me.amcLandRadio.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcLandRadio.IsValidateParticularFields = False
        Me.amcLandRadio.Location = New System.Drawing.Point(0, 0)
        Me.amcLandRadio.LstLimitFieldVisibility = Nothing
        Me.amcLandRadio.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.amcLandRadio.MetaEditManager = Nothing
        Me.amcLandRadio.ModelState = Nothing
        Me.amcLandRadio.Name = "amcLandRadio"
        Me.amcLandRadio.ShowBannerCaption = False
        Me.amcLandRadio.ShowCaption = True
        Me.amcLandRadio.ShowCardView = True
        Me.amcLandRadio.ShowImageSelectorOnByteField = True
        Me.amcLandRadio.Size = New System.Drawing.Size(628, 333)
        Me.amcLandRadio.SkipLoadIndicator = False
        Me.amcLandRadio.SuspendDisplayCustomizationChangeSaving = False
        Me.amcLandRadio.TabIndex = 1
        '
        'UltraTabPageControl9
        '
        Me.UltraTabPageControl9.Controls.Add(Me.amcAS5300Set)
        Me.UltraTabPageControl9.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl9.Name = "UltraTabPageControl9"
        Me.UltraTabPageControl9.Size = New System.Drawing.Size(628, 333)
        '
        'amcAS5300Set
        '
        Me.amcAS5300Set.AutoScroll = True
        Me.amcAS5300Set.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcAS5300Set.BackColor = System.Drawing.Color.White
        Me.amcAS5300Set.BannerImage = Nothing
        Me.amcAS5300Set.BannerLabelText = Nothing
        Me.amcAS5300Set.BannerVisible = False
        Me.amcAS5300Set.Caption = Nothing
        Me.amcAS5300Set.DefaultCustomDisplayDataset = Nothing
        Me.amcAS5300Set.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcAS5300Set.DontRetrieveDropDown = Nothing
        Me.amcAS5300Set.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcAS5300Set.IsValidateParticularFields = False
        Me.amcAS5300Set.Location = New System.Drawing.Point(0, 0)
        Me.amcAS5300Set.LstLimitFieldVisibility = Nothing
        Me.amcAS5300Set.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.amcAS5300Set.MetaEditManager = Nothing
        Me.amcAS5300Set.ModelState = Nothing
        Me.amcAS5300Set.Name = "amcAS5300Set"
        Me.amcAS5300Set.ShowBannerCaption = False
        Me.amcAS5300Set.ShowCaption = True
        Me.amcAS5300Set.ShowCardView = True
        Me.amcAS5300Set.ShowImageSelectorOnByteField = True
        Me.amcAS5300Set.Size = New System.Drawing.Size(628, 333)
        Me.amcAS5300Set.SkipLoadIndicator = False
        Me.amcAS5300Set.SuspendDisplayCustomizationChangeSaving = False
        Me.amcAS5300Set.TabIndex = 2
        '
        'UltraTabPageControl10
        '
        Me.UltraTabPageControl10.Controls.Add(Me.amcCiscoSet)
        Me.UltraTabPageControl10.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl10.Name = "UltraTabPageControl10"
        Me.UltraTabPageControl10.Size = New System.Drawing.Size(628, 333)
        '
        'amcCiscoSet
        '
        Me.amcCiscoSet.AutoScroll = True
        Me.amcCiscoSet.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcCiscoSet.BackColor = System.Drawing.Color.White
        Me.amcCiscoSet.BannerImage = Nothing
        Me.amcCiscoSet.BannerLabelText = Nothing
        Me.amcCiscoSet.BannerVisible = False
        Me.amcCiscoSet.Caption = Nothing
        Me.amcCiscoSet.DefaultCustomDisplayDataset = Nothing
        Me.amcCiscoSet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcCiscoSet.DontRetrieveDropDown = Nothing
        Me.amcCiscoSet.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcCiscoSet.IsValidateParticularFields = False
        Me.amcCiscoSet.Location = New System.Drawing.Point(0, 0)
        Me.amcCiscoSet.LstLimitFieldVisibility = Nothing
        Me.amcCiscoSet.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.amcCiscoSet.MetaEditManager = Nothing
        Me.amcCiscoSet.ModelState = Nothing
        Me.amcCiscoSet.Name = "amcCiscoSet"
        Me.amcCiscoSet.ShowBannerCaption = False
        Me.amcCiscoSet.ShowCaption = True
        Me.amcCiscoSet.ShowCardView = True
        Me.amcCiscoSet.ShowImageSelectorOnByteField = True
        Me.amcCiscoSet.Size = New System.Drawing.Size(628, 333)
        Me.amcCiscoSet.SkipLoadIndicator = False
        Me.amcCiscoSet.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCiscoSet.TabIndex = 2
        '
        'UltraTabPageControl11
        '
        Me.UltraTabPageControl11.Controls.Add(Me.amcHardware)
        Me.UltraTabPageControl11.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl11.Name = "UltraTabPageControl11"
        Me.UltraTabPageControl11.Size = New System.Drawing.Size(628, 333)
        '
        'amcHardware
        '
        Me.amcHardware.AutoScroll = True
        Me.amcHardware.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcHardware.BackColor = System.Drawing.Color.White
        Me.amcHardware.BannerImage = Nothing
        Me.amcHardware.BannerLabelText = Nothing
        Me.amcHardware.BannerVisible = False
        Me.amcHardware.Caption = Nothing
        Me.amcHardware.DefaultCustomDisplayDataset = Nothing
        Me.amcHardware.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcHardware.DontRetrieveDropDown = Nothing
        Me.amcHardware.IsValidateParticularFields = False
        Me.amcHardware.Location = New System.Drawing.Point(0, 0)
        Me.amcHardware.LstLimitFieldVisibility = Nothing
        Me.amcHardware.Margin = New System.Windows.Forms.Padding(4)
        Me.amcHardware.MetaEditManager = Nothing
        Me.amcHardware.ModelState = Nothing
        Me.amcHardware.Name = "amcHardware"
        Me.amcHardware.ShowBannerCaption = False
        Me.amcHardware.ShowCaption = True
        Me.amcHardware.ShowCardView = True
        Me.amcHardware.ShowImageSelectorOnByteField = True
        Me.amcHardware.Size = New System.Drawing.Size(628, 333)
        Me.amcHardware.SkipLoadIndicator = False
        Me.amcHardware.SuspendDisplayCustomizationChangeSaving = False
        Me.amcHardware.TabIndex = 1
        '
        'grpMain
        '
        Me.grpMain.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RectangularRaised
        Me.grpMain.Controls.Add(Me.amcMain)
        Me.grpMain.Location = New System.Drawing.Point(0, 19)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Size = New System.Drawing.Size(415, 141)
        Me.grpMain.TabIndex = 26
        Me.grpMain.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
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
        Me.amcMain.Size = New System.Drawing.Size(411, 136)
        Me.amcMain.SkipLoadIndicator = False
        Me.amcMain.SuspendDisplayCustomizationChangeSaving = False
        Me.amcMain.TabIndex = 0
        '
        'grpEmail
        '
        Me.grpEmail.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RectangularRaised
        Me.grpEmail.Controls.Add(Me.grdEmail)
        Me.grpEmail.Location = New System.Drawing.Point(0, 19)
        Me.grpEmail.Name = "grpEmail"
        Me.grpEmail.Size = New System.Drawing.Size(578, 141)
        Me.grpEmail.TabIndex = 29
        Me.grpEmail.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdEmail
        '
        Me.grdEmail.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEmail.Location = New System.Drawing.Point(2, 3)
        Me.grdEmail.Name = "grdEmail"
        Me.grdEmail.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdEmail.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdEmail.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdEmail.Size = New System.Drawing.Size(574, 136)
        Me.grdEmail.SkipLoadIndicator = False
        Me.grdEmail.TabIndex = 0
        '
        'grpOrderTemplate
        '
        Me.grpOrderTemplate.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RectangularRaised
        Me.grpOrderTemplate.Controls.Add(Me.amcOrderTemplate)
        Me.grpOrderTemplate.Location = New System.Drawing.Point(0, 19)
        Me.grpOrderTemplate.Name = "grpOrderTemplate"
        Me.grpOrderTemplate.Size = New System.Drawing.Size(359, 229)
        Me.grpOrderTemplate.TabIndex = 30
        Me.grpOrderTemplate.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'amcOrderTemplate
        '
        Me.amcOrderTemplate.BackColor = System.Drawing.Color.White
        Me.amcOrderTemplate.BannerImage = Nothing
        Me.amcOrderTemplate.BannerLabelText = Nothing
        Me.amcOrderTemplate.BannerVisible = False
        Me.amcOrderTemplate.Caption = Nothing
        Me.amcOrderTemplate.DefaultCustomDisplayDataset = Nothing
        Me.amcOrderTemplate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcOrderTemplate.DontRetrieveDropDown = Nothing
        Me.amcOrderTemplate.IsValidateParticularFields = False
        Me.amcOrderTemplate.Location = New System.Drawing.Point(2, 3)
        Me.amcOrderTemplate.LstLimitFieldVisibility = Nothing
        Me.amcOrderTemplate.MetaEditManager = Nothing
        Me.amcOrderTemplate.ModelState = Nothing
        Me.amcOrderTemplate.Name = "amcOrderTemplate"
        Me.amcOrderTemplate.ShowBannerCaption = False
        Me.amcOrderTemplate.ShowCaption = False
        Me.amcOrderTemplate.ShowCardView = True
        Me.amcOrderTemplate.ShowImageSelectorOnByteField = True
        Me.amcOrderTemplate.Size = New System.Drawing.Size(355, 224)
        Me.amcOrderTemplate.SkipLoadIndicator = False
        Me.amcOrderTemplate.SuspendDisplayCustomizationChangeSaving = False
        Me.amcOrderTemplate.TabIndex = 0
        '
        'NoteManagerControl1
        '
        Me.NoteManagerControl1.AllowCreateCategories = False
        Me.NoteManagerControl1.AllowManageCategories = False
        Me.NoteManagerControl1.AllowUpdateCategories = False
        Me.NoteManagerControl1.IsEnabled = False
        Me.NoteManagerControl1.Location = New System.Drawing.Point(0, 19)
        Me.NoteManagerControl1.Name = "NoteManagerControl1"
        Me.NoteManagerControl1.Size = New System.Drawing.Size(359, 158)
        Me.NoteManagerControl1.SubjectVisibility = System.Windows.Visibility.Visible
        Me.NoteManagerControl1.TabIndex = 26
        '
        'grpSchedule
        '
        Me.grpSchedule.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RectangularRaised
        Me.grpSchedule.Controls.Add(Me.grdSchedule)
        Me.grpSchedule.Location = New System.Drawing.Point(0, 19)
        Me.grpSchedule.Name = "grpSchedule"
        Me.grpSchedule.Size = New System.Drawing.Size(634, 386)
        Me.grpSchedule.TabIndex = 27
        Me.grpSchedule.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdSchedule
        '
        Me.grdSchedule.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSchedule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSchedule.Location = New System.Drawing.Point(2, 3)
        Me.grdSchedule.Name = "grdSchedule"
        Me.grdSchedule.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdSchedule.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdSchedule.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSchedule.Size = New System.Drawing.Size(630, 381)
        Me.grdSchedule.SkipLoadIndicator = False
        Me.grdSchedule.TabIndex = 0
        '
        'grpProcessLog
        '
        Me.grpProcessLog.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RectangularRaised
        Me.grpProcessLog.Controls.Add(Me.grdProcessLog)
        Me.grpProcessLog.Location = New System.Drawing.Point(0, 19)
        Me.grpProcessLog.Name = "grpProcessLog"
        Me.grpProcessLog.Size = New System.Drawing.Size(634, 424)
        Me.grpProcessLog.TabIndex = 28
        Me.grpProcessLog.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdProcessLog
        '
        Me.grdProcessLog.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdProcessLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdProcessLog.Location = New System.Drawing.Point(2, 3)
        Me.grdProcessLog.Name = "grdProcessLog"
        Me.grdProcessLog.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdProcessLog.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdProcessLog.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdProcessLog.Size = New System.Drawing.Size(630, 419)
        Me.grdProcessLog.SkipLoadIndicator = False
        Me.grdProcessLog.TabIndex = 0
        '
        'grpCreatedRecords
        '
        Me.grpCreatedRecords.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RectangularRaised
        Me.grpCreatedRecords.Controls.Add(Me.grdCreatedRecords)
        Me.grpCreatedRecords.Location = New System.Drawing.Point(0, 19)
        Me.grpCreatedRecords.Name = "grpCreatedRecords"
        Me.grpCreatedRecords.Size = New System.Drawing.Size(634, 386)
        Me.grpCreatedRecords.TabIndex = 29
        Me.grpCreatedRecords.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdCreatedRecords
        '
        Me.grdCreatedRecords.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCreatedRecords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCreatedRecords.Location = New System.Drawing.Point(2, 3)
        Me.grdCreatedRecords.Name = "grdCreatedRecords"
        Me.grdCreatedRecords.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdCreatedRecords.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdCreatedRecords.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCreatedRecords.Size = New System.Drawing.Size(630, 381)
        Me.grdCreatedRecords.SkipLoadIndicator = False
        Me.grdCreatedRecords.TabIndex = 0
        '
        'grpComponents
        '
        Me.grpComponents.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RectangularRaised
        Me.grpComponents.Controls.Add(Me.UltraTabControl1)
        Me.grpComponents.Controls.Add(Me.grpComponentViewOptions)
        Me.grpComponents.Location = New System.Drawing.Point(0, 19)
        Me.grpComponents.Name = "grpComponents"
        Me.grpComponents.Size = New System.Drawing.Size(634, 386)
        Me.grpComponents.TabIndex = 30
        Me.grpComponents.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.CloseButtonLocation = Infragistics.Win.UltraWinTabs.TabCloseButtonLocation.Tab
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl3)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl4)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl5)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl6)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl7)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl8)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl9)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl10)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl11)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl12)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl13)
        Me.UltraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabControl1.Location = New System.Drawing.Point(2, 27)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Size = New System.Drawing.Size(630, 357)
        Me.UltraTabControl1.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.VisualStudio2005
        Me.UltraTabControl1.TabIndex = 1
        Me.UltraTabControl1.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        Tab1.Key = "SetDevice"
        Tab1.TabPage = Me.UltraTabPageControl1
        Tab1.Text = "Set Devices"
        Tab2.Key = "Subscriber"
        Tab2.TabPage = Me.UltraTabPageControl2
        Tab2.Text = "Subscribers"
        Tab3.Key = "Circuit"
        Tab3.TabPage = Me.UltraTabPageControl3
        Tab3.Text = "Circuits"
        Tab4.Key = "Account"
        Tab4.TabPage = Me.UltraTabPageControl4
        Tab4.Text = "Accounts"
        Tab5.Key = "CellPhone"
        Tab5.TabPage = Me.UltraTabPageControl5
        Tab5.Text = "Cell Phones"
        Tab6.Key = "AuthCodes"
        Tab6.TabPage = Me.UltraTabPageControl6
        Tab6.Text = "Auth Codes"
        Tab7.Key = "General"
        Tab7.TabPage = Me.UltraTabPageControl7
        Tab7.Text = "General Tasks"
        Tab8.Key = "LandRadio"
        Tab8.TabPage = Me.UltraTabPageControl8
        Tab8.Text = "Land Radios"
        Tab9.Key = "AS5300Set"
        Tab9.TabPage = Me.UltraTabPageControl9
        Tab9.Text = "AS5300 Sets"
        Tab10.Key = "CiscoSet"
        Tab10.TabPage = Me.UltraTabPageControl10
        Tab10.Text = "Cisco Sets"
        Tab11.Key = "Hardware"
        Tab11.TabPage = Me.UltraTabPageControl11
        Tab11.Text = "Hardware"
        Tab12.Key = "StandardSetDevice"
        Tab12.TabPage = Me.UltraTabPageControl12
        Tab12.Text = "Standard Set Device"
        Tab13.Key = "BulkImportProject"
        Tab13.TabPage = Me.UltraTabPageControl13
        Tab13.Text = "Bulk Import Project"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {Tab1, Tab2, Tab3, Tab4, Tab5, Tab6, Tab7, Tab8, Tab9, Tab10, Tab11, Tab12, Tab13})
        Me.UltraTabControl1.TextOrientation = Infragistics.Win.UltraWinTabs.TextOrientation.Horizontal
        Me.UltraTabControl1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(628, 333)
        '
        'grpComponentViewOptions
        '
        Me.grpComponentViewOptions.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RectangularRaised
        Me.grpComponentViewOptions.Controls.Add(Me.chkComponentListView)
        Me.grpComponentViewOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpComponentViewOptions.Location = New System.Drawing.Point(2, 3)
        Me.grpComponentViewOptions.Name = "grpComponentViewOptions"
        Me.grpComponentViewOptions.Size = New System.Drawing.Size(630, 24)
        Me.grpComponentViewOptions.TabIndex = 2
        Me.grpComponentViewOptions.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'chkComponentListView
        '
        Me.chkComponentListView.BackColor = System.Drawing.Color.Transparent
        Me.chkComponentListView.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkComponentListView.Location = New System.Drawing.Point(5, 6)
        Me.chkComponentListView.Name = "chkComponentListView"
        Me.chkComponentListView.Size = New System.Drawing.Size(81, 14)
        Me.chkComponentListView.TabIndex = 0
        Me.chkComponentListView.Text = "List View"
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.VeryFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.XP
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        ScrollableControlPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.VerticalSplit
        ScrollableControlPane1.DockedBefore = New System.Guid("e6c44ea4-dce1-4e63-9df3-b8ab15c89b12")
        ScrollableControlPane1.FloatingLocation = New System.Drawing.Point(1573, 161)
        ControlPane1.Control = Me.grpMain
        ControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(120, 40, 444, 265)
        ControlPane1.Size = New System.Drawing.Size(73, 46)
        ControlPane1.Text = "General"
        ControlPane2.Control = Me.grpEmail
        ControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(699, 313, 444, 265)
        ControlPane2.Size = New System.Drawing.Size(102, 100)
        ControlPane2.Text = "Email"
        ScrollableControlPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {ControlPane1, ControlPane2})
        ScrollableControlPane1.SelectedTabIndex = 1
        ScrollableControlPane1.Size = New System.Drawing.Size(998, 160)
        ScrollableControlPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.VerticalSplit
        ScrollableControlPane2.DockedBefore = New System.Guid("ef19f75b-d66d-4607-8b98-8450b17145be")
        ScrollableControlPane2.FloatingLocation = New System.Drawing.Point(1247, 452)
        ControlPane3.Control = Me.grpOrderTemplate
        ControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(54, 358, 444, 265)
        ControlPane3.Size = New System.Drawing.Size(78, 92)
        ControlPane3.Text = "Order Template"
        ControlPane4.Control = Me.NoteManagerControl1
        ControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 523, 449)
        ControlPane4.Size = New System.Drawing.Size(100, 66)
        ControlPane4.Text = "Notes"
        DockableGroupPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {ControlPane3, ControlPane4})
        DockableGroupPane2.SelectedTabIndex = 1
        DockableGroupPane2.Size = New System.Drawing.Size(78, 121)
        DockableGroupPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        ControlPane5.Control = Me.grpSchedule
        ControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(628, 30, 444, 265)
        ControlPane5.Size = New System.Drawing.Size(138, 100)
        ControlPane5.Text = "Schedule"
        ControlPane6.Control = Me.grpProcessLog
        ControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(554, 373, 444, 265)
        ControlPane6.Size = New System.Drawing.Size(100, 100)
        ControlPane6.Text = "Process Log"
        ControlPane7.Control = Me.grpCreatedRecords
        ControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(182, 97, 634, 424)
        ControlPane7.Size = New System.Drawing.Size(100, 100)
        ControlPane7.Text = "Created Records"
        ControlPane8.Control = Me.grpComponents
        ControlPane8.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 200, 110)
        ControlPane8.Size = New System.Drawing.Size(100, 100)
        ControlPane8.Text = "Components"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {ControlPane5, ControlPane6, ControlPane7, ControlPane8})
        DockableGroupPane1.SelectedTabIndex = 3
        DockableGroupPane1.Size = New System.Drawing.Size(138, 100)
        ScrollableControlPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableGroupPane2, DockableGroupPane1})
        ScrollableControlPane2.Size = New System.Drawing.Size(998, 430)
        ScrollableControlPane2.UnfilledSize = New System.Drawing.Size(456, 667)
        DockAreaPane1.DockedBefore = New System.Guid("fbe77964-4696-4901-9e52-07919bba22eb")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1799, 502)
        DockAreaPane1.Size = New System.Drawing.Size(508, 285)
        DockAreaPane2.DockedBefore = New System.Guid("7541d972-36ba-42cc-a484-5f4d17572961")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1774, 570)
        DockAreaPane2.Size = New System.Drawing.Size(617, 242)
        DockAreaPane3.DockedBefore = New System.Guid("728ba86f-730e-45e1-92d5-d5f414967137")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1584, 558)
        DockAreaPane3.Size = New System.Drawing.Size(593, 330)
        DockAreaPane4.DockedBefore = New System.Guid("09cd119b-5fa9-4a7c-a1e7-897f819b773f")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1573, 161)
        DockAreaPane4.Size = New System.Drawing.Size(456, 239)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(456, 667)
        DockAreaPane5.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.VerticalSplit
        DockAreaPane5.DockedBefore = New System.Guid("990ba353-35cd-408f-8a60-5f87753308de")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1718, 179)
        DockAreaPane5.Size = New System.Drawing.Size(383, 427)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(456, 667)
        DockAreaPane6.DockedBefore = New System.Guid("6c843589-f935-42f4-8daf-f1160404c05b")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(1696, 520)
        DockAreaPane6.Size = New System.Drawing.Size(558, 327)
        DockAreaPane7.DockedBefore = New System.Guid("5c78ac1a-7971-4911-898f-7e1e7c5157d4")
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(798, 503)
        DockAreaPane7.Size = New System.Drawing.Size(100, 100)
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(185, 544)
        DockAreaPane8.Size = New System.Drawing.Size(100, 100)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {ScrollableControlPane1, ScrollableControlPane2, DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredWindow
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.GridBagLayout
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Office2007Ribbon
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2005
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 667)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1164, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 667)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1164, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 667)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1164, 0)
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
        Me.DockableWindow1.Size = New System.Drawing.Size(415, 160)
        Me.DockableWindow1.TabIndex = 26
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(998, 165)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpEmail)
        Me.DockableWindow2.Location = New System.Drawing.Point(420, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(578, 160)
        Me.DockableWindow2.TabIndex = 27
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow7)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow8)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 165)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(998, 430)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpOrderTemplate)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(359, 248)
        Me.DockableWindow3.TabIndex = 28
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.NoteManagerControl1)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 253)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(359, 177)
        Me.DockableWindow4.TabIndex = 29
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpSchedule)
        Me.DockableWindow5.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(634, 407)
        Me.DockableWindow5.TabIndex = 30
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.grpProcessLog)
        Me.DockableWindow6.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(634, 445)
        Me.DockableWindow6.TabIndex = 31
        '
        'DockableWindow7
        '
        Me.DockableWindow7.Controls.Add(Me.grpCreatedRecords)
        Me.DockableWindow7.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow7.Name = "DockableWindow7"
        Me.DockableWindow7.Owner = Me.UltraDockManager1
        Me.DockableWindow7.Size = New System.Drawing.Size(634, 407)
        Me.DockableWindow7.TabIndex = 32
        '
        'DockableWindow8
        '
        Me.DockableWindow8.Controls.Add(Me.grpComponents)
        Me.DockableWindow8.Location = New System.Drawing.Point(364, 0)
        Me.DockableWindow8.Name = "DockableWindow8"
        Me.DockableWindow8.Owner = Me.UltraDockManager1
        Me.DockableWindow8.Size = New System.Drawing.Size(634, 407)
        Me.DockableWindow8.TabIndex = 33
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(508, 285)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 127)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(617, 242)
        Me.WindowDockingArea6.TabIndex = 26
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(593, 330)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(456, 239)
        Me.WindowDockingArea1.TabIndex = 27
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(383, 427)
        Me.WindowDockingArea9.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(558, 327)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea8.TabIndex = 0
        '
        'WindowDockingArea10
        '
        Me.WindowDockingArea10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea10.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea10.Name = "WindowDockingArea10"
        Me.WindowDockingArea10.Owner = Me.UltraDockManager1
        Me.WindowDockingArea10.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea10.TabIndex = 0
        '
        'UltraTabPageControl12
        '
        Me.UltraTabPageControl12.Controls.Add(Me.amcStandardSetDevice)
        Me.UltraTabPageControl12.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl12.Name = "UltraTabPageControl12"
        Me.UltraTabPageControl12.Size = New System.Drawing.Size(628, 333)
        '
        'UltraTabPageControl13
        '
        Me.UltraTabPageControl13.Controls.Add(Me.amcBulkImportProject)
        Me.UltraTabPageControl13.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl13.Name = "UltraTabPageControl13"
        Me.UltraTabPageControl13.Size = New System.Drawing.Size(628, 333)
        '
        'amcStandardSetDevice
        '
        Me.amcStandardSetDevice.AutoScroll = True
        Me.amcStandardSetDevice.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcStandardSetDevice.BackColor = System.Drawing.Color.White
        Me.amcStandardSetDevice.BannerImage = Nothing
        Me.amcStandardSetDevice.BannerLabelText = Nothing
        Me.amcStandardSetDevice.BannerVisible = False
        Me.amcStandardSetDevice.Caption = Nothing
        Me.amcStandardSetDevice.DefaultCustomDisplayDataset = Nothing
        Me.amcStandardSetDevice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcStandardSetDevice.DontRetrieveDropDown = Nothing
        Me.amcStandardSetDevice.IsValidateParticularFields = False
        Me.amcStandardSetDevice.Location = New System.Drawing.Point(0, 0)
        Me.amcStandardSetDevice.LstLimitFieldVisibility = Nothing
        Me.amcStandardSetDevice.Margin = New System.Windows.Forms.Padding(4)
        Me.amcStandardSetDevice.MetaEditManager = Nothing
        Me.amcStandardSetDevice.ModelState = Nothing
        Me.amcStandardSetDevice.Name = "amcStandardSetDevice"
        Me.amcStandardSetDevice.ShowBannerCaption = False
        Me.amcStandardSetDevice.ShowCaption = True
        Me.amcStandardSetDevice.ShowCardView = True
        Me.amcStandardSetDevice.ShowImageSelectorOnByteField = True
        Me.amcStandardSetDevice.Size = New System.Drawing.Size(628, 333)
        Me.amcStandardSetDevice.SkipLoadIndicator = False
        Me.amcStandardSetDevice.SuspendDisplayCustomizationChangeSaving = False
        Me.amcStandardSetDevice.TabIndex = 1
        '
        'amcBulkImportProject
        '
        Me.amcBulkImportProject.AutoScroll = True
        Me.amcBulkImportProject.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcBulkImportProject.BackColor = System.Drawing.Color.White
        Me.amcBulkImportProject.BannerImage = Nothing
        Me.amcBulkImportProject.BannerLabelText = Nothing
        Me.amcBulkImportProject.BannerVisible = False
        Me.amcBulkImportProject.Caption = Nothing
        Me.amcBulkImportProject.DefaultCustomDisplayDataset = Nothing
        Me.amcBulkImportProject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcBulkImportProject.DontRetrieveDropDown = Nothing
        Me.amcBulkImportProject.IsValidateParticularFields = False
        Me.amcBulkImportProject.Location = New System.Drawing.Point(0, 0)
        Me.amcBulkImportProject.LstLimitFieldVisibility = Nothing
        Me.amcBulkImportProject.Margin = New System.Windows.Forms.Padding(4)
        Me.amcBulkImportProject.MetaEditManager = Nothing
        Me.amcBulkImportProject.ModelState = Nothing
        Me.amcBulkImportProject.Name = "amcBulkImportProject"
        Me.amcBulkImportProject.ShowBannerCaption = False
        Me.amcBulkImportProject.ShowCaption = True
        Me.amcBulkImportProject.ShowCardView = True
        Me.amcBulkImportProject.ShowImageSelectorOnByteField = True
        Me.amcBulkImportProject.Size = New System.Drawing.Size(628, 333)
        Me.amcBulkImportProject.SkipLoadIndicator = False
        Me.amcBulkImportProject.SuspendDisplayCustomizationChangeSaving = False
        Me.amcBulkImportProject.TabIndex = 2
        '
        'FrmPreventiveMaintenanceJobDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(998, 618)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmPreventiveMaintenanceJobDetail"
        Me.Text = "Preventive Maintenance Job"
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.UltraTabPageControl7.ResumeLayout(False)
        Me.UltraTabPageControl8.ResumeLayout(False)
        Me.UltraTabPageControl9.ResumeLayout(False)
        Me.UltraTabPageControl10.ResumeLayout(False)
        Me.UltraTabPageControl11.ResumeLayout(False)
        CType(Me.grpMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMain.ResumeLayout(False)
        CType(Me.grpEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEmail.ResumeLayout(False)
        CType(Me.grpOrderTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOrderTemplate.ResumeLayout(False)
        CType(Me.grpSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSchedule.ResumeLayout(False)
        CType(Me.grpProcessLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpProcessLog.ResumeLayout(False)
        CType(Me.grpCreatedRecords, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCreatedRecords.ResumeLayout(False)
        CType(Me.grpComponents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpComponents.ResumeLayout(False)
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        CType(Me.grpComponentViewOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpComponentViewOptions.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.DockableWindow7.ResumeLayout(False)
        Me.DockableWindow8.ResumeLayout(False)
        Me.UltraTabPageControl12.ResumeLayout(False)
        Me.UltraTabPageControl13.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents grpEmail As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpProcessLog As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpSchedule As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpMain As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpOrderTemplate As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents amcOrderTemplate As CAIRS.AddModifyDisplayControl
    Friend WithEvents amcMain As CAIRS.AddModifyDisplayControl
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grdEmail As CAIRS.GridControl
    Friend WithEvents grdSchedule As CAIRS.GridControl
    Friend WithEvents grdProcessLog As CAIRS.GridControl
    Friend WithEvents grpCreatedRecords As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdCreatedRecords As CAIRS.GridControl
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpComponents As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow7 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcSetDevice As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcSubscriber As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcCircuit As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcAccount As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcCellPhone As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl6 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcAuthCode As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl7 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcGeneralTask As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl8 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcLandRadio As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl9 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcAS5300Set As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl10 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcCiscoSet As CAIRS.AddModifyDisplayControl
    Friend WithEvents grpComponentViewOptions As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents chkComponentListView As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents NoteManagerControl1 As Unique.CAIRS.UI.NoteManagerControl
    Friend WithEvents DockableWindow8 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea10 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents UltraTabPageControl11 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcHardware As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl12 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcStandardSetDevice As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraTabPageControl13 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents amcBulkImportProject As CAIRS.AddModifyDisplayControl
End Class
