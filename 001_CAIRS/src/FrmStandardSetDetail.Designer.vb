<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmStandardSetDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("3cc79891-bf0c-4962-8817-7445f0a05326"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("039c1c6f-3bc6-46c9-9ded-5ff3beaf2567"), New System.Guid("3ac599b1-30fc-455f-bd38-094cbf59752b"), 0, New System.Guid("3cc79891-bf0c-4962-8817-7445f0a05326"), -1)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("9b46e7d3-97b1-4bc4-8a13-1d47ab81c333"), New System.Guid("271f8e91-f049-4f0c-9a5b-4eb292f4f815"), -1, New System.Guid("3cc79891-bf0c-4962-8817-7445f0a05326"), -1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("e3f2243a-6771-4ab3-aa7c-8bb4d185c8dc"), New System.Guid("d99781ba-81e5-4938-9a05-faa81269296c"), -1, New System.Guid("3cc79891-bf0c-4962-8817-7445f0a05326"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("df5b2d4c-d68c-4a0a-abf5-ebd969179170"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("95580175-d83a-4e27-a92d-c309cd2cb596"), New System.Guid("37c1bd86-acea-47c8-82ed-7d3a633dfc78"), 0, New System.Guid("df5b2d4c-d68c-4a0a-abf5-ebd969179170"), -1)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("df0d2f91-101a-4028-b1c4-d37a052fde36"), New System.Guid("abb8174a-2991-467e-ab99-a9c1764fd0e8"), -1, New System.Guid("df5b2d4c-d68c-4a0a-abf5-ebd969179170"), -1)
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f275c7a1-f6b3-44a4-9008-5011ead0c27c"), New System.Guid("0f5b5d12-754c-409d-bdc0-a3795344cb12"), -1, New System.Guid("df5b2d4c-d68c-4a0a-abf5-ebd969179170"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("f13cf864-7825-42b4-b750-fc5c8208b92d"))
        Dim DockableControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("6f303c17-f93a-4908-a2e6-7861bb1cac70"), New System.Guid("883a8f71-a990-4876-ab25-5b053da7ccec"), -1, New System.Guid("f13cf864-7825-42b4-b750-fc5c8208b92d"), 1)
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("5492f8c6-e900-431d-a8e5-f9821d7d9187"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("f13cf864-7825-42b4-b750-fc5c8208b92d"), -1)
        Dim DockableControlPane8 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("a4da9111-8698-4029-9a6b-96b408a00771"), New System.Guid("b36fdb13-973b-44d6-aa6e-1fee6d97e120"), -1, New System.Guid("5492f8c6-e900-431d-a8e5-f9821d7d9187"), -1)
        Dim DockableControlPane11 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("b5eb9b10-61ca-4dad-a02f-7ab6e0a9e23c"), New System.Guid("778e97ef-d4c4-4c01-9145-077347f11441"), -1, New System.Guid("5492f8c6-e900-431d-a8e5-f9821d7d9187"), -1)
        Dim DockableControlPane12 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("82b045e7-fa3e-4314-9f97-3cfe0e2022fc"), New System.Guid("378e581e-84e5-4215-8745-a36daed35066"), 0, New System.Guid("5492f8c6-e900-431d-a8e5-f9821d7d9187"), 2)
        Dim DockableGroupPane2 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("7d1f861e-7ae1-4367-9315-e27693ab9005"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("f13cf864-7825-42b4-b750-fc5c8208b92d"), -1)
        Dim DockableControlPane9 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("ad7440b0-cdce-41ce-8484-7a837e17b0cc"), New System.Guid("eeaeb577-2186-430a-a715-8ccceaaa401f"), -1, New System.Guid("7d1f861e-7ae1-4367-9315-e27693ab9005"), 0)
        Dim DockableControlPane10 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3347bee1-63b6-47d2-bafc-09aeebcbaf3a"), New System.Guid("8763c7a5-6898-4cbd-8a70-76285bb78150"), -1, New System.Guid("7d1f861e-7ae1-4367-9315-e27693ab9005"), -1)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("37c1bd86-acea-47c8-82ed-7d3a633dfc78"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("b36fdb13-973b-44d6-aa6e-1fee6d97e120"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("abb8174a-2991-467e-ab99-a9c1764fd0e8"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("0f5b5d12-754c-409d-bdc0-a3795344cb12"))
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("eeaeb577-2186-430a-a715-8ccceaaa401f"))
        Dim DockAreaPane9 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("883a8f71-a990-4876-ab25-5b053da7ccec"))
        Dim DockAreaPane10 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("378e581e-84e5-4215-8745-a36daed35066"))
        Dim DockAreaPane11 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("8763c7a5-6898-4cbd-8a70-76285bb78150"))
        Dim DockAreaPane12 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("778e97ef-d4c4-4c01-9145-077347f11441"))
        Dim DockAreaPane13 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("d99781ba-81e5-4938-9a05-faa81269296c"))
        Dim DockAreaPane14 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("3ac599b1-30fc-455f-bd38-094cbf59752b"))
        Dim DockAreaPane15 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("271f8e91-f049-4f0c-9a5b-4eb292f4f815"))
        Me.amcStandardSetDevice = New AddModifyDisplayControl()
        Me.grpDeviceDetail = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntDeviceDetail = New MultiModelEditControl()
        Me.grpButtons = New Infragistics.Win.Misc.UltraGroupBox()
        Me.StandardSetButtonControl1 = New StandardSetButtonControl()
        Me.grpConnectivity = New Infragistics.Win.Misc.UltraGroupBox()
        Me.FacilitiesConnectivityControl1 = New FacilitiesConnectivityControl()
        Me.grpSetImage = New Infragistics.Win.Misc.UltraGroupBox()
        Me.StandardSetImageControl1 = New StandardSetImageControl()
        Me.StandardFeaturePickListControl1 = New StandardFeaturePickListControl()
        Me.NoteManagerControl1 = New Unique.CAIRS.UI.NoteManagerControl()
        Me.grpDirectory = New Infragistics.Win.Misc.UltraGroupBox()
        Me.StandardDirectoryControl1 = New StandardDirectoryControl()
        Me.grpFeature = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntFeature = New StandardFeatureControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow7 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow8 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow9 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea10 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea11 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.grpAccountManagement = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grpCustomerCode = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grpEquipmentService = New Infragistics.Win.Misc.UltraGroupBox()
        Me.WindowDockingArea12 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow10 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea13 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow11 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea14 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow12 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea15 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.cntAccountManagement = New AccountManagementForCallNumberControl()
        Me.grdCustomerCode = New BilledAssignmentCustomerCodeManagementControl()
        Me.cntEquipmentAndServices = New EquipmentOrServicesControl()
        CType(Me.grpDeviceDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDeviceDetail.SuspendLayout()
        CType(Me.grpButtons, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpButtons.SuspendLayout()
        CType(Me.grpConnectivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConnectivity.SuspendLayout()
        CType(Me.grpSetImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSetImage.SuspendLayout()
        CType(Me.grpDirectory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDirectory.SuspendLayout()
        CType(Me.grpFeature, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFeature.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow7.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow8.SuspendLayout()
        Me.DockableWindow9.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        CType(Me.grpAccountManagement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAccountManagement.SuspendLayout()
        CType(Me.grpCustomerCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCustomerCode.SuspendLayout()
        CType(Me.grpEquipmentService, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEquipmentService.SuspendLayout()
        Me.DockableWindow10.SuspendLayout()
        Me.DockableWindow11.SuspendLayout()
        Me.DockableWindow12.SuspendLayout()
        Me.WindowDockingArea15.SuspendLayout()
        Me.SuspendLayout()
        '
        'amcStandardSetDevice
        '
        Me.amcStandardSetDevice.BackColor = System.Drawing.Color.White
        Me.amcStandardSetDevice.BannerImage = Nothing
        Me.amcStandardSetDevice.BannerLabelText = Nothing
        Me.amcStandardSetDevice.BannerVisible = False
        Me.amcStandardSetDevice.Caption = Nothing
        Me.amcStandardSetDevice.DefaultCustomDisplayDataset = Nothing
        Me.amcStandardSetDevice.DontRetrieveDropDown = Nothing
        Me.amcStandardSetDevice.IsValidateParticularFields = False
        Me.amcStandardSetDevice.Location = New System.Drawing.Point(0, 19)
        Me.amcStandardSetDevice.LstLimitFieldVisibility = Nothing
        Me.amcStandardSetDevice.MetaEditManager = Nothing
        Me.amcStandardSetDevice.ModelState = Nothing
        Me.amcStandardSetDevice.Name = "amcStandardSetDevice"
        Me.amcStandardSetDevice.ShowBannerCaption = False
        Me.amcStandardSetDevice.ShowCaption = False
        Me.amcStandardSetDevice.ShowCardView = True
        Me.amcStandardSetDevice.ShowImageSelectorOnByteField = True
        Me.amcStandardSetDevice.Size = New System.Drawing.Size(332, 93)
        Me.amcStandardSetDevice.SkipLoadIndicator = False
        Me.amcStandardSetDevice.SuspendDisplayCustomizationChangeSaving = False
        Me.amcStandardSetDevice.TabIndex = 26
        '
        'grpDeviceDetail
        '
        Me.grpDeviceDetail.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpDeviceDetail.Controls.Add(Me.cntDeviceDetail)
        Me.grpDeviceDetail.Location = New System.Drawing.Point(0, 19)
        Me.grpDeviceDetail.Name = "grpDeviceDetail"
        Me.grpDeviceDetail.Size = New System.Drawing.Size(332, 302)
        Me.grpDeviceDetail.TabIndex = 28
        Me.grpDeviceDetail.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'cntDeviceDetail
        '
        Me.cntDeviceDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntDeviceDetail.LoadException = Nothing
        Me.cntDeviceDetail.Location = New System.Drawing.Point(2, 3)
        Me.cntDeviceDetail.MetaEditManager = Nothing
        Me.cntDeviceDetail.Name = "cntDeviceDetail"
        Me.cntDeviceDetail.Size = New System.Drawing.Size(328, 297)
        Me.cntDeviceDetail.TabIndex = 0
        '
        'grpButtons
        '
        Me.grpButtons.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpButtons.Controls.Add(Me.StandardSetButtonControl1)
        Me.grpButtons.Location = New System.Drawing.Point(0, 19)
        Me.grpButtons.Name = "grpButtons"
        Me.grpButtons.Size = New System.Drawing.Size(332, 142)
        Me.grpButtons.TabIndex = 27
        Me.grpButtons.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'StandardSetButtonControl1
        '
        Me.StandardSetButtonControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StandardSetButtonControl1.Location = New System.Drawing.Point(2, 3)
        Me.StandardSetButtonControl1.Name = "StandardSetButtonControl1"
        Me.StandardSetButtonControl1.Size = New System.Drawing.Size(328, 137)
        Me.StandardSetButtonControl1.TabIndex = 0
        '
        'grpConnectivity
        '
        Me.grpConnectivity.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpConnectivity.Controls.Add(Me.FacilitiesConnectivityControl1)
        Me.grpConnectivity.Location = New System.Drawing.Point(0, 19)
        Me.grpConnectivity.Name = "grpConnectivity"
        Me.grpConnectivity.Size = New System.Drawing.Size(888, 175)
        Me.grpConnectivity.TabIndex = 29
        Me.grpConnectivity.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'FacilitiesConnectivityControl1
        '
        Me.FacilitiesConnectivityControl1.BackColor = System.Drawing.SystemColors.Control
        Me.FacilitiesConnectivityControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FacilitiesConnectivityControl1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FacilitiesConnectivityControl1.Location = New System.Drawing.Point(2, 3)
        Me.FacilitiesConnectivityControl1.Name = "FacilitiesConnectivityControl1"
        Me.FacilitiesConnectivityControl1.Size = New System.Drawing.Size(884, 170)
        Me.FacilitiesConnectivityControl1.SkipLoadIndicator = False
        Me.FacilitiesConnectivityControl1.TabIndex = 0
        '
        'grpSetImage
        '
        Me.grpSetImage.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpSetImage.Controls.Add(Me.StandardSetImageControl1)
        Me.grpSetImage.Location = New System.Drawing.Point(0, 19)
        Me.grpSetImage.Name = "grpSetImage"
        Me.grpSetImage.Size = New System.Drawing.Size(465, 244)
        Me.grpSetImage.TabIndex = 26
        Me.grpSetImage.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'StandardSetImageControl1
        '
        Me.StandardSetImageControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StandardSetImageControl1.Location = New System.Drawing.Point(2, 3)
        Me.StandardSetImageControl1.Name = "StandardSetImageControl1"
        Me.StandardSetImageControl1.Size = New System.Drawing.Size(461, 239)
        Me.StandardSetImageControl1.TabIndex = 0
        '
        'StandardFeaturePickListControl1
        '
        Me.StandardFeaturePickListControl1.Location = New System.Drawing.Point(0, 19)
        Me.StandardFeaturePickListControl1.Name = "StandardFeaturePickListControl1"
        Me.StandardFeaturePickListControl1.Size = New System.Drawing.Size(133, 244)
        Me.StandardFeaturePickListControl1.TabIndex = 26
        '
        'NoteManagerControl1
        '
        Me.NoteManagerControl1.AllowCreateCategories = False
        Me.NoteManagerControl1.AllowManageCategories = False
        Me.NoteManagerControl1.AllowUpdateCategories = False
        Me.NoteManagerControl1.IsEnabled = False
        Me.NoteManagerControl1.Location = New System.Drawing.Point(0, 19)
        Me.NoteManagerControl1.Name = "NoteManagerControl1"
        Me.NoteManagerControl1.Size = New System.Drawing.Size(280, 244)
        Me.NoteManagerControl1.SubjectVisibility = Global.System.Windows.Visibility.Visible
        Me.NoteManagerControl1.TabIndex = 27
        '
        'grpDirectory
        '
        Me.grpDirectory.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpDirectory.Controls.Add(Me.StandardDirectoryControl1)
        Me.grpDirectory.Location = New System.Drawing.Point(0, 19)
        Me.grpDirectory.Name = "grpDirectory"
        Me.grpDirectory.Size = New System.Drawing.Size(445, 118)
        Me.grpDirectory.TabIndex = 29
        Me.grpDirectory.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'StandardDirectoryControl1
        '
        Me.StandardDirectoryControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StandardDirectoryControl1.Location = New System.Drawing.Point(2, 3)
        Me.StandardDirectoryControl1.MetaEditManager = Nothing
        Me.StandardDirectoryControl1.Name = "StandardDirectoryControl1"
        Me.StandardDirectoryControl1.Size = New System.Drawing.Size(441, 113)
        Me.StandardDirectoryControl1.TabIndex = 0
        '
        'grpFeature
        '
        Me.grpFeature.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpFeature.Controls.Add(Me.cntFeature)
        Me.grpFeature.Location = New System.Drawing.Point(0, 19)
        Me.grpFeature.Name = "grpFeature"
        Me.grpFeature.Size = New System.Drawing.Size(438, 118)
        Me.grpFeature.TabIndex = 30
        Me.grpFeature.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'cntFeature
        '
        Me.cntFeature.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntFeature.Location = New System.Drawing.Point(2, 3)
        Me.cntFeature.Name = "cntFeature"
        Me.cntFeature.Size = New System.Drawing.Size(434, 113)
        Me.cntFeature.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = CType(10, Infragistics.Win.UltraWinDock.AnimationSpeed)
        Me.UltraDockManager1.CaptionStyle = CType(6, Infragistics.Win.UltraWinDock.CaptionStyle)
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(2170, 748)
        DockableControlPane1.Control = Me.grpCustomerCode
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(454, 202, 332, 376)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "Customer Accounting"
        DockableControlPane2.Control = Me.grpAccountManagement
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(446, 194, 332, 376)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "Account Management"
        DockableControlPane3.Control = Me.grpEquipmentService
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(462, 210, 332, 376)
        DockableControlPane3.Size = New System.Drawing.Size(100, 100)
        DockableControlPane3.Text = "Equipment and Services"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2, DockableControlPane3})
        DockAreaPane1.Size = New System.Drawing.Size(1225, 133)
        DockAreaPane2.DockedBefore = New System.Guid("f13cf864-7825-42b4-b750-fc5c8208b92d")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(-3783, 416)
        DockableControlPane4.Control = Me.amcStandardSetDevice
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(467, 155, 662, 475)
        DockableControlPane4.Size = New System.Drawing.Size(100, 33)
        DockableControlPane4.Text = "Standard Set Device"
        DockableControlPane5.Control = Me.grpDeviceDetail
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(451, 296, 200, 110)
        DockableControlPane5.Size = New System.Drawing.Size(100, 95)
        DockableControlPane5.Text = "Device Detail"
        DockableControlPane6.Control = Me.grpButtons
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(443, 288, 200, 110)
        DockableControlPane6.Size = New System.Drawing.Size(100, 48)
        DockableControlPane6.Text = "Buttons"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4, DockableControlPane5, DockableControlPane6})
        DockAreaPane2.SelectedTabIndex = 1
        DockAreaPane2.Size = New System.Drawing.Size(332, 604)
        DockAreaPane3.DockedBefore = New System.Guid("37c1bd86-acea-47c8-82ed-7d3a633dfc78")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(-2821, 410)
        DockableControlPane7.Control = Me.grpConnectivity
        DockableControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(263, 278, 561, 130)
        DockableControlPane7.Size = New System.Drawing.Size(100, 59)
        DockableControlPane7.Text = "Connectivity"
        DockableGroupPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockableControlPane8.Control = Me.grpSetImage
        DockableControlPane8.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 200, 110)
        DockableControlPane8.Size = New System.Drawing.Size(91, 115)
        DockableControlPane8.Text = "Set Image"
        DockableControlPane11.Control = Me.StandardFeaturePickListControl1
        DockableControlPane11.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 300, 349)
        DockableControlPane11.Size = New System.Drawing.Size(26, 100)
        DockableControlPane11.Text = "Button Feature Pick List"
        DockableControlPane12.Control = Me.NoteManagerControl1
        DockableControlPane12.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 523, 449)
        DockableControlPane12.Size = New System.Drawing.Size(55, 35)
        DockableControlPane12.Text = "Notes"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane8, DockableControlPane11, DockableControlPane12})
        DockableGroupPane1.SelectedTabIndex = 1
        DockableGroupPane1.Size = New System.Drawing.Size(100, 80)
        DockableGroupPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockableControlPane9.Control = Me.grpDirectory
        DockableControlPane9.OriginalControlBounds = New System.Drawing.Rectangle(137, 254, 813, 179)
        DockableControlPane9.Size = New System.Drawing.Size(87, 100)
        DockableControlPane9.Text = "Button Detail"
        DockableControlPane9.TextTab = ""
        DockableControlPane9.ToolTipTab = ""
        DockableControlPane10.Control = Me.grpFeature
        DockableControlPane10.OriginalControlBounds = New System.Drawing.Rectangle(350, 313, 348, 154)
        DockableControlPane10.Size = New System.Drawing.Size(86, 100)
        DockableControlPane10.Text = "Features"
        DockableGroupPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane9, DockableControlPane10})
        DockableGroupPane2.SelectedTabIndex = 1
        DockableGroupPane2.Size = New System.Drawing.Size(100, 42)
        DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane7, DockableGroupPane1, DockableGroupPane2})
        DockAreaPane3.SelectedTabIndex = 1
        DockAreaPane3.Size = New System.Drawing.Size(888, 604)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(100, 613)
        DockAreaPane4.DockedBefore = New System.Guid("b36fdb13-973b-44d6-aa6e-1fee6d97e120")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(-3783, 416)
        DockAreaPane4.Size = New System.Drawing.Size(100, 100)
        DockAreaPane5.DockedBefore = New System.Guid("abb8174a-2991-467e-ab99-a9c1764fd0e8")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(2213, 393)
        DockAreaPane5.Size = New System.Drawing.Size(295, 144)
        DockAreaPane6.DockedBefore = New System.Guid("0f5b5d12-754c-409d-bdc0-a3795344cb12")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(1635, 644)
        DockAreaPane6.Size = New System.Drawing.Size(501, 166)
        DockAreaPane7.DockedBefore = New System.Guid("eeaeb577-2186-430a-a715-8ccceaaa401f")
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(1711, 476)
        DockAreaPane7.Size = New System.Drawing.Size(234, 163)
        DockAreaPane8.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane8.DockedBefore = New System.Guid("883a8f71-a990-4876-ab25-5b053da7ccec")
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(2219, 646)
        DockAreaPane8.Size = New System.Drawing.Size(264, 157)
        DockAreaPane9.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane9.DockedBefore = New System.Guid("378e581e-84e5-4215-8745-a36daed35066")
        DockAreaPane9.FloatingLocation = New System.Drawing.Point(2346, 56)
        DockAreaPane9.Size = New System.Drawing.Size(466, 203)
        DockAreaPane10.DockedBefore = New System.Guid("8763c7a5-6898-4cbd-8a70-76285bb78150")
        DockAreaPane10.FloatingLocation = New System.Drawing.Point(2414, 421)
        DockAreaPane10.Size = New System.Drawing.Size(100, 100)
        DockAreaPane10.UnfilledSize = New System.Drawing.Size(100, 613)
        DockAreaPane11.DockedBefore = New System.Guid("778e97ef-d4c4-4c01-9145-077347f11441")
        DockAreaPane11.FloatingLocation = New System.Drawing.Point(2499, 640)
        DockAreaPane11.Size = New System.Drawing.Size(340, 175)
        DockAreaPane12.FloatingLocation = New System.Drawing.Point(564, 457)
        DockAreaPane12.Size = New System.Drawing.Size(286, 298)
        DockAreaPane13.FloatingLocation = New System.Drawing.Point(2128, 794)
        DockAreaPane13.Size = New System.Drawing.Size(507, 230)
        DockAreaPane14.FloatingLocation = New System.Drawing.Point(2170, 748)
        DockAreaPane14.Size = New System.Drawing.Size(531, 227)
        DockAreaPane15.FloatingLocation = New System.Drawing.Point(2158, 776)
        DockAreaPane15.Size = New System.Drawing.Size(498, 228)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8, DockAreaPane9, DockAreaPane10, DockAreaPane11, DockAreaPane12, DockAreaPane13, DockAreaPane14, DockAreaPane15})
        Me.UltraDockManager1.DragWindowStyle = CType(3, Infragistics.Win.UltraWinDock.DragWindowStyle)
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = CType(1, Infragistics.Win.UltraWinDock.DockAreaLayoutStyle)
        Me.UltraDockManager1.UnpinnedTabStyle = CType(11, Infragistics.Win.UltraWinTabs.TabStyle)
        Me.UltraDockManager1.WindowStyle = CType(6, Infragistics.Win.UltraWinDock.WindowStyle)
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 742)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1225, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 742)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1225, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 742)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1225, 0)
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
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow7)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(337, 604)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow7
        '
        Me.DockableWindow7.Controls.Add(Me.amcStandardSetDevice)
        Me.DockableWindow7.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow7.Name = "DockableWindow7"
        Me.DockableWindow7.Owner = Me.UltraDockManager1
        Me.DockableWindow7.Size = New System.Drawing.Size(332, 112)
        Me.DockableWindow7.TabIndex = 30
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.grpDeviceDetail)
        Me.DockableWindow6.Location = New System.Drawing.Point(0, 117)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(332, 321)
        Me.DockableWindow6.TabIndex = 31
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpButtons)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 443)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(332, 161)
        Me.DockableWindow5.TabIndex = 32
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow8)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow9)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(337, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(888, 604)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpConnectivity)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(888, 194)
        Me.DockableWindow4.TabIndex = 33
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpSetImage)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 199)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(465, 263)
        Me.DockableWindow3.TabIndex = 34
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.StandardFeaturePickListControl1)
        Me.DockableWindow1.Location = New System.Drawing.Point(470, 199)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(133, 263)
        Me.DockableWindow1.TabIndex = 35
        '
        'DockableWindow8
        '
        Me.DockableWindow8.Controls.Add(Me.NoteManagerControl1)
        Me.DockableWindow8.Location = New System.Drawing.Point(608, 199)
        Me.DockableWindow8.Name = "DockableWindow8"
        Me.DockableWindow8.Owner = Me.UltraDockManager1
        Me.DockableWindow8.Size = New System.Drawing.Size(280, 263)
        Me.DockableWindow8.TabIndex = 36
        '
        'DockableWindow9
        '
        Me.DockableWindow9.Controls.Add(Me.grpDirectory)
        Me.DockableWindow9.Location = New System.Drawing.Point(0, 467)
        Me.DockableWindow9.Name = "DockableWindow9"
        Me.DockableWindow9.Owner = Me.UltraDockManager1
        Me.DockableWindow9.Size = New System.Drawing.Size(445, 137)
        Me.DockableWindow9.TabIndex = 37
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpFeature)
        Me.DockableWindow2.Location = New System.Drawing.Point(450, 467)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(438, 137)
        Me.DockableWindow2.TabIndex = 38
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea4.TabIndex = 27
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(295, 144)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(501, 166)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(234, 163)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea10
        '
        Me.WindowDockingArea10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea10.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea10.Name = "WindowDockingArea10"
        Me.WindowDockingArea10.Owner = Me.UltraDockManager1
        Me.WindowDockingArea10.Size = New System.Drawing.Size(264, 157)
        Me.WindowDockingArea10.TabIndex = 0
        '
        'WindowDockingArea11
        '
        Me.WindowDockingArea11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea11.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea11.Name = "WindowDockingArea11"
        Me.WindowDockingArea11.Owner = Me.UltraDockManager1
        Me.WindowDockingArea11.Size = New System.Drawing.Size(466, 203)
        Me.WindowDockingArea11.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(340, 175)
        Me.WindowDockingArea8.TabIndex = 0
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(286, 298)
        Me.WindowDockingArea9.TabIndex = 0
        '
        'grpAccountManagement
        '
        Me.grpAccountManagement.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpAccountManagement.Controls.Add(Me.cntAccountManagement)
        Me.grpAccountManagement.Location = New System.Drawing.Point(0, 19)
        Me.grpAccountManagement.Name = "grpAccountManagement"
        Me.grpAccountManagement.Size = New System.Drawing.Size(1225, 89)
        Me.grpAccountManagement.TabIndex = 29
        Me.grpAccountManagement.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'grpCustomerCode
        '
        Me.grpCustomerCode.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpCustomerCode.Controls.Add(Me.grdCustomerCode)
        Me.grpCustomerCode.Location = New System.Drawing.Point(0, 19)
        Me.grpCustomerCode.Name = "grpCustomerCode"
        Me.grpCustomerCode.Size = New System.Drawing.Size(1225, 89)
        Me.grpCustomerCode.TabIndex = 30
        Me.grpCustomerCode.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'grpEquipmentService
        '
        Me.grpEquipmentService.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpEquipmentService.Controls.Add(Me.cntEquipmentAndServices)
        Me.grpEquipmentService.Location = New System.Drawing.Point(0, 19)
        Me.grpEquipmentService.Name = "grpEquipmentService"
        Me.grpEquipmentService.Size = New System.Drawing.Size(1225, 89)
        Me.grpEquipmentService.TabIndex = 31
        Me.grpEquipmentService.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'WindowDockingArea12
        '
        Me.WindowDockingArea12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea12.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea12.Name = "WindowDockingArea12"
        Me.WindowDockingArea12.Owner = Me.UltraDockManager1
        Me.WindowDockingArea12.Size = New System.Drawing.Size(507, 230)
        Me.WindowDockingArea12.TabIndex = 0
        '
        'DockableWindow10
        '
        Me.DockableWindow10.Controls.Add(Me.grpEquipmentService)
        Me.DockableWindow10.Location = New System.Drawing.Point(-10000, 5)
        Me.DockableWindow10.Name = "DockableWindow10"
        Me.DockableWindow10.Owner = Me.UltraDockManager1
        Me.DockableWindow10.Size = New System.Drawing.Size(1225, 110)
        Me.DockableWindow10.TabIndex = 29
        '
        'WindowDockingArea13
        '
        Me.WindowDockingArea13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea13.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea13.Name = "WindowDockingArea13"
        Me.WindowDockingArea13.Owner = Me.UltraDockManager1
        Me.WindowDockingArea13.Size = New System.Drawing.Size(531, 227)
        Me.WindowDockingArea13.TabIndex = 0
        '
        'DockableWindow11
        '
        Me.DockableWindow11.Controls.Add(Me.grpCustomerCode)
        Me.DockableWindow11.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow11.Name = "DockableWindow11"
        Me.DockableWindow11.Owner = Me.UltraDockManager1
        Me.DockableWindow11.Size = New System.Drawing.Size(1225, 110)
        Me.DockableWindow11.TabIndex = 27
        '
        'WindowDockingArea14
        '
        Me.WindowDockingArea14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea14.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea14.Name = "WindowDockingArea14"
        Me.WindowDockingArea14.Owner = Me.UltraDockManager1
        Me.WindowDockingArea14.Size = New System.Drawing.Size(498, 228)
        Me.WindowDockingArea14.TabIndex = 0
        '
        'DockableWindow12
        '
        Me.DockableWindow12.Controls.Add(Me.grpAccountManagement)
        Me.DockableWindow12.Location = New System.Drawing.Point(-10000, 5)
        Me.DockableWindow12.Name = "DockableWindow12"
        Me.DockableWindow12.Owner = Me.UltraDockManager1
        Me.DockableWindow12.Size = New System.Drawing.Size(1225, 110)
        Me.DockableWindow12.TabIndex = 28
        '
        'WindowDockingArea15
        '
        Me.WindowDockingArea15.Controls.Add(Me.DockableWindow11)
        Me.WindowDockingArea15.Controls.Add(Me.DockableWindow10)
        Me.WindowDockingArea15.Controls.Add(Me.DockableWindow12)
        Me.WindowDockingArea15.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea15.Location = New System.Drawing.Point(0, 604)
        Me.WindowDockingArea15.Name = "WindowDockingArea15"
        Me.WindowDockingArea15.Owner = Me.UltraDockManager1
        Me.WindowDockingArea15.Size = New System.Drawing.Size(1225, 138)
        Me.WindowDockingArea15.TabIndex = 26
        '
        'cntAccountManagement
        '
        Me.cntAccountManagement.AllChargesCaption = Nothing
        Me.cntAccountManagement.DefaultChargeType = Nothing
        Me.cntAccountManagement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntAccountManagement.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntAccountManagement.IncludeAllChargeTypes = False
        Me.cntAccountManagement.Location = New System.Drawing.Point(2, 3)
        Me.cntAccountManagement.Name = "cntAccountManagement"
        Me.cntAccountManagement.Size = New System.Drawing.Size(1221, 84)
        Me.cntAccountManagement.SkipLoadIndicator = False
        Me.cntAccountManagement.TabIndex = 30
        Me.cntAccountManagement.WorkOrderInfo = Nothing
        '
        'grdCustomerCode
        '
        Me.grdCustomerCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCustomerCode.Location = New System.Drawing.Point(2, 3)
        Me.grdCustomerCode.Name = "grdCustomerCode"
        Me.grdCustomerCode.Size = New System.Drawing.Size(1221, 84)
        Me.grdCustomerCode.TabIndex = 2
        '
        'cntEquipmentAndServices
        '
        Me.cntEquipmentAndServices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntEquipmentAndServices.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntEquipmentAndServices.Location = New System.Drawing.Point(2, 3)
        Me.cntEquipmentAndServices.Name = "cntEquipmentAndServices"
        Me.cntEquipmentAndServices.NumberSelectionVisible = True
        Me.cntEquipmentAndServices.Size = New System.Drawing.Size(1221, 84)
        Me.cntEquipmentAndServices.SkipLoadIndicator = False
        Me.cntEquipmentAndServices.TabIndex = 29
        '
        'FrmStandardSetDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1225, 765)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me.WindowDockingArea15)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmStandardSetDetail"
        Me.Text = "Set Detail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea15, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpDeviceDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDeviceDetail.ResumeLayout(False)
        CType(Me.grpButtons, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpButtons.ResumeLayout(False)
        CType(Me.grpConnectivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConnectivity.ResumeLayout(False)
        CType(Me.grpSetImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSetImage.ResumeLayout(False)
        CType(Me.grpDirectory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDirectory.ResumeLayout(False)
        CType(Me.grpFeature, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFeature.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow7.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow8.ResumeLayout(False)
        Me.DockableWindow9.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        CType(Me.grpAccountManagement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAccountManagement.ResumeLayout(False)
        CType(Me.grpCustomerCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCustomerCode.ResumeLayout(False)
        CType(Me.grpEquipmentService, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEquipmentService.ResumeLayout(False)
        Me.DockableWindow10.ResumeLayout(False)
        Me.DockableWindow11.ResumeLayout(False)
        Me.DockableWindow12.ResumeLayout(False)
        Me.WindowDockingArea15.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents amcStandardSetDevice As AddModifyDisplayControl
    Friend WithEvents NoteManagerControl1 As Unique.CAIRS.UI.NoteManagerControl
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpButtons As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpSetImage As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpDeviceDetail As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents grpDirectory As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow7 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea10 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpConnectivity As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow8 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea11 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents StandardSetImageControl1 As StandardSetImageControl
    Friend WithEvents cntDeviceDetail As MultiModelEditControl
    Friend WithEvents StandardSetButtonControl1 As StandardSetButtonControl
    Friend WithEvents StandardDirectoryControl1 As StandardDirectoryControl
    Friend WithEvents grpFeature As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cntFeature As StandardFeatureControl
    Friend WithEvents DockableWindow9 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents StandardFeaturePickListControl1 As StandardFeaturePickListControl
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents FacilitiesConnectivityControl1 As FacilitiesConnectivityControl
    Friend WithEvents grpEquipmentService As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpCustomerCode As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpAccountManagement As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents WindowDockingArea15 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow11 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow10 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow12 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea12 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea13 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea14 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents cntAccountManagement As AccountManagementForCallNumberControl
    Friend WithEvents grdCustomerCode As BilledAssignmentCustomerCodeManagementControl
    Friend WithEvents cntEquipmentAndServices As EquipmentOrServicesControl

End Class
