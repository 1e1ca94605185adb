Imports Infragistics.Win.UltraWinTree
Imports Unique.CAIRS.Common


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FrmStandardDirectoryDetail
    Inherits CAIRS.FrmGenericEditDetails

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("48a0be08-c659-4172-a8d0-b1ed4b7246c1"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("69e9a52e-82d6-40e4-bc83-688f3f72adb2"), New System.Guid("2bf25134-a2be-4c75-b27c-2de1cb875d7a"), 0, New System.Guid("48a0be08-c659-4172-a8d0-b1ed4b7246c1"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("bcbf6f4c-76f5-4113-aa26-ddb8a025d1a3"), New System.Guid("dbc1643b-a830-4196-a3a7-c0d0d79e63b2"), 0, New System.Guid("48a0be08-c659-4172-a8d0-b1ed4b7246c1"), 1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("0a4188aa-bcc0-4612-a05d-9a83beae4612"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("4f6daa2a-3633-4119-92fa-7c313f275325"), New System.Guid("c7b34cd6-69f9-4560-b1db-59fe5bb6f7bf"), -1, New System.Guid("0a4188aa-bcc0-4612-a05d-9a83beae4612"), -1)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("4541103b-56a5-41c1-b342-9167f8841cb7"), New System.Guid("85523f7e-6223-4e80-916d-6e1196514f42"), 0, New System.Guid("0a4188aa-bcc0-4612-a05d-9a83beae4612"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("85fdbd4e-f1dd-4090-bb4b-a28e4d43f64f"))
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("1cc242c0-fb52-4b3d-80c8-d6bb859260d5"), New System.Guid("1a530883-882d-4cd3-8df4-6dc93061698a"), -1, New System.Guid("85fdbd4e-f1dd-4090-bb4b-a28e4d43f64f"), -1)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("8be701f4-0a69-46c7-9755-7a8fb9a20ad0"), New System.Guid("1a530883-882d-4cd3-8df4-6dc93061698a"), -1, New System.Guid("1cc242c0-fb52-4b3d-80c8-d6bb859260d5"), 1)
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("fbc3b7ca-9f1c-4945-9da1-2530a09339d3"), New System.Guid("19e9577a-b89b-4198-93ef-28a213369e8b"), -1, New System.Guid("1cc242c0-fb52-4b3d-80c8-d6bb859260d5"), 1)
        Dim DockableControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("c776e050-d2ba-458b-8c6d-cb9fedf6c429"), New System.Guid("11b57982-14b1-4547-8b17-5b1f0073e557"), 0, New System.Guid("85fdbd4e-f1dd-4090-bb4b-a28e4d43f64f"), 1)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("85523f7e-6223-4e80-916d-6e1196514f42"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("dbc1643b-a830-4196-a3a7-c0d0d79e63b2"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("2bf25134-a2be-4c75-b27c-2de1cb875d7a"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("11b57982-14b1-4547-8b17-5b1f0073e557"))
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("19e9577a-b89b-4198-93ef-28a213369e8b"))
        Dim DockAreaPane9 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("1a530883-882d-4cd3-8df4-6dc93061698a"))
        Dim DockAreaPane10 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("c7b34cd6-69f9-4560-b1db-59fe5bb6f7bf"))
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdRelatedSet = New CAIRS.GridControl()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdRelatedCiscoSet = New CAIRS.GridControl()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdRelatedCaltetixSet = New CAIRS.GridControl()
        Me.grpDirectory = New Infragistics.Win.Misc.UltraGroupBox()
        Me.amcDirectory = New CAIRS.AddModifyDisplayControl()
        Me.grpPhoneBook = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grpRelatedSets = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntTabData = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.grpNotes = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntNoteManager = New Unique.CAIRS.UI.NoteManagerControl()
        Me.grpAccounting = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntAccountManagement = New CAIRS.AccountManagementForCallNumberControl()
        Me.cntCustomerManagement = New CAIRS.BilledAssignmentCustomerCodeManagementControl()
        Me.grpEquipmentService = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntEquipmentService = New CAIRS.EquipmentOrServicesControl()
        Me.grpConnectivity = New Infragistics.Win.Misc.UltraGroupBox()
        Me.FacilitiesConnectivityControl1 = New CAIRS.FacilitiesConnectivityControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow7 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea10 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea11 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.grdPhoneBook = New CAIRS.GridControl()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.grpDirectory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDirectory.SuspendLayout()
        CType(Me.grpPhoneBook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPhoneBook.SuspendLayout()
        CType(Me.grpRelatedSets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRelatedSets.SuspendLayout()
        CType(Me.cntTabData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cntTabData.SuspendLayout()
        CType(Me.grpNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNotes.SuspendLayout()
        CType(Me.grpAccounting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAccounting.SuspendLayout()
        CType(Me.grpEquipmentService, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEquipmentService.SuspendLayout()
        CType(Me.grpConnectivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConnectivity.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.WindowDockingArea6.SuspendLayout()
        Me.WindowDockingArea9.SuspendLayout()
        Me.DockableWindow7.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.grdRelatedSet)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(411, 86)
        '
        'grdRelatedSet
        '
        Me.grdRelatedSet.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRelatedSet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRelatedSet.Location = New System.Drawing.Point(0, 0)
        Me.grdRelatedSet.Name = "grdRelatedSet"
        Me.grdRelatedSet.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdRelatedSet.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdRelatedSet.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRelatedSet.Size = New System.Drawing.Size(411, 86)
        Me.grdRelatedSet.SkipLoadIndicator = False
        Me.grdRelatedSet.TabIndex = 0
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.grdRelatedCiscoSet)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(411, 86)
        '
        'grdRelatedCiscoSet
        '
        Me.grdRelatedCiscoSet.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRelatedCiscoSet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRelatedCiscoSet.Location = New System.Drawing.Point(0, 0)
        Me.grdRelatedCiscoSet.Name = "grdRelatedCiscoSet"
        Me.grdRelatedCiscoSet.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdRelatedCiscoSet.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdRelatedCiscoSet.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRelatedCiscoSet.Size = New System.Drawing.Size(411, 86)
        Me.grdRelatedCiscoSet.SkipLoadIndicator = False
        Me.grdRelatedCiscoSet.TabIndex = 1
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.grdRelatedCaltetixSet)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(411, 86)
        '
        'grdRelatedCaltetixSet
        '
        Me.grdRelatedCaltetixSet.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRelatedCaltetixSet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRelatedCaltetixSet.Location = New System.Drawing.Point(0, 0)
        Me.grdRelatedCaltetixSet.Name = "grdRelatedCaltetixSet"
        Me.grdRelatedCaltetixSet.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdRelatedCaltetixSet.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdRelatedCaltetixSet.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRelatedCaltetixSet.Size = New System.Drawing.Size(411, 86)
        Me.grdRelatedCaltetixSet.SkipLoadIndicator = False
        Me.grdRelatedCaltetixSet.TabIndex = 1
        '
        'grpDirectory
        '
        Me.grpDirectory.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Default
        Me.grpDirectory.Controls.Add(Me.amcDirectory)
        Me.grpDirectory.Location = New System.Drawing.Point(0, 19)
        Me.grpDirectory.Name = "grpDirectory"
        Me.grpDirectory.Size = New System.Drawing.Size(386, 88)
        Me.grpDirectory.TabIndex = 26
        Me.grpDirectory.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'amcDirectory
        '
        Me.amcDirectory.BackColor = System.Drawing.Color.White
        Me.amcDirectory.BannerImage = Nothing
        Me.amcDirectory.BannerLabelText = Nothing
        Me.amcDirectory.BannerVisible = False
        Me.amcDirectory.Caption = Nothing
        Me.amcDirectory.DefaultCustomDisplayDataset = Nothing
        Me.amcDirectory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcDirectory.DontRetrieveDropDown = Nothing
        Me.amcDirectory.IsValidateParticularFields = False
        Me.amcDirectory.Location = New System.Drawing.Point(2, 3)
        Me.amcDirectory.LstLimitFieldVisibility = Nothing
        Me.amcDirectory.MetaEditManager = Nothing
        Me.amcDirectory.ModelState = Nothing
        Me.amcDirectory.Name = "amcDirectory"
        Me.amcDirectory.ShowBannerCaption = False
        Me.amcDirectory.ShowCaption = False
        Me.amcDirectory.ShowCardView = True
        Me.amcDirectory.ShowImageSelectorOnByteField = True
        Me.amcDirectory.Size = New System.Drawing.Size(382, 83)
        Me.amcDirectory.SkipLoadIndicator = False
        Me.amcDirectory.SuspendDisplayCustomizationChangeSaving = False
        Me.amcDirectory.TabIndex = 0
        '
        'grpPhoneBook
        '
        Me.grpPhoneBook.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Default
        Me.grpPhoneBook.Controls.Add(Me.grdPhoneBook)
        Me.grpPhoneBook.Location = New System.Drawing.Point(0, 19)
        Me.grpPhoneBook.Name = "grpPhoneBook"
        Me.grpPhoneBook.Size = New System.Drawing.Size(717, 88)
        Me.grpPhoneBook.TabIndex = 27
        Me.grpPhoneBook.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grpRelatedSets
        '
        Me.grpRelatedSets.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Default
        Me.grpRelatedSets.Controls.Add(Me.cntTabData)
        Me.grpRelatedSets.Location = New System.Drawing.Point(0, 19)
        Me.grpRelatedSets.Name = "grpRelatedSets"
        Me.grpRelatedSets.Size = New System.Drawing.Size(417, 115)
        Me.grpRelatedSets.TabIndex = 30
        Me.grpRelatedSets.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'cntTabData
        '
        Me.cntTabData.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.cntTabData.Controls.Add(Me.UltraTabPageControl1)
        Me.cntTabData.Controls.Add(Me.UltraTabPageControl2)
        Me.cntTabData.Controls.Add(Me.UltraTabPageControl3)
        Me.cntTabData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntTabData.Location = New System.Drawing.Point(2, 3)
        Me.cntTabData.Name = "cntTabData"
        Me.cntTabData.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.cntTabData.Size = New System.Drawing.Size(413, 110)
        Me.cntTabData.TabIndex = 4
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Sets"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Cisco"
        UltraTab3.TabPage = Me.UltraTabPageControl3
        UltraTab3.Text = "CALTETIX"
        Me.cntTabData.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        Me.cntTabData.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(411, 86)
        '
        'grpNotes
        '
        Me.grpNotes.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Default
        Me.grpNotes.Controls.Add(Me.cntNoteManager)
        Me.grpNotes.Location = New System.Drawing.Point(0, 19)
        Me.grpNotes.Name = "grpNotes"
        Me.grpNotes.Size = New System.Drawing.Size(417, 378)
        Me.grpNotes.TabIndex = 32
        Me.grpNotes.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'cntNoteManager
        '
        Me.cntNoteManager.AllowCreateCategories = False
        Me.cntNoteManager.AllowManageCategories = False
        Me.cntNoteManager.AllowUpdateCategories = False
        Me.cntNoteManager.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntNoteManager.IsEnabled = False
        Me.cntNoteManager.Location = New System.Drawing.Point(2, 3)
        Me.cntNoteManager.Name = "cntNoteManager"
        Me.cntNoteManager.Size = New System.Drawing.Size(413, 373)
        Me.cntNoteManager.SubjectVisibility = System.Windows.Visibility.Visible
        Me.cntNoteManager.TabIndex = 0
        '
        'grpAccounting
        '
        Me.grpAccounting.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Default
        Me.grpAccounting.Controls.Add(Me.cntAccountManagement)
        Me.grpAccounting.Controls.Add(Me.cntCustomerManagement)
        Me.grpAccounting.Location = New System.Drawing.Point(0, 19)
        Me.grpAccounting.Name = "grpAccounting"
        Me.grpAccounting.Size = New System.Drawing.Size(686, 190)
        Me.grpAccounting.TabIndex = 30
        Me.grpAccounting.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'cntAccountManagement
        '
        Me.cntAccountManagement.AllChargesCaption = Nothing
        Me.cntAccountManagement.DefaultChargeType = Nothing
        Me.cntAccountManagement.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntAccountManagement.IncludeAllChargeTypes = False
        Me.cntAccountManagement.Location = New System.Drawing.Point(12, 6)
        Me.cntAccountManagement.Name = "cntAccountManagement"
        Me.cntAccountManagement.Size = New System.Drawing.Size(577, 76)
        Me.cntAccountManagement.TabIndex = 1
        Me.cntAccountManagement.WorkOrderInfo = Nothing
        '
        'cntCustomerManagement
        '
        Me.cntCustomerManagement.Location = New System.Drawing.Point(54, 88)
        Me.cntCustomerManagement.Name = "cntCustomerManagement"
        Me.cntCustomerManagement.Size = New System.Drawing.Size(580, 76)
        Me.cntCustomerManagement.TabIndex = 0
        '
        'grpEquipmentService
        '
        Me.grpEquipmentService.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Default
        Me.grpEquipmentService.Controls.Add(Me.cntEquipmentService)
        Me.grpEquipmentService.Location = New System.Drawing.Point(0, 19)
        Me.grpEquipmentService.Name = "grpEquipmentService"
        Me.grpEquipmentService.Size = New System.Drawing.Size(417, 113)
        Me.grpEquipmentService.TabIndex = 29
        Me.grpEquipmentService.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'cntEquipmentService
        '
        Me.cntEquipmentService.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntEquipmentService.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntEquipmentService.Location = New System.Drawing.Point(2, 3)
        Me.cntEquipmentService.Name = "cntEquipmentService"
        Me.cntEquipmentService.NumberSelectionVisible = True
        Me.cntEquipmentService.Size = New System.Drawing.Size(413, 108)
        Me.cntEquipmentService.SkipLoadIndicator = False
        Me.cntEquipmentService.TabIndex = 28
        '
        'grpConnectivity
        '
        Me.grpConnectivity.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Default
        Me.grpConnectivity.Controls.Add(Me.FacilitiesConnectivityControl1)
        Me.grpConnectivity.Location = New System.Drawing.Point(0, 19)
        Me.grpConnectivity.Name = "grpConnectivity"
        Me.grpConnectivity.Size = New System.Drawing.Size(686, 278)
        Me.grpConnectivity.TabIndex = 28
        Me.grpConnectivity.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'FacilitiesConnectivityControl1
        '
        Me.FacilitiesConnectivityControl1.BackColor = System.Drawing.SystemColors.Control
        Me.FacilitiesConnectivityControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FacilitiesConnectivityControl1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FacilitiesConnectivityControl1.Location = New System.Drawing.Point(2, 3)
        Me.FacilitiesConnectivityControl1.Name = "FacilitiesConnectivityControl1"
        Me.FacilitiesConnectivityControl1.Size = New System.Drawing.Size(682, 273)
        Me.FacilitiesConnectivityControl1.SkipLoadIndicator = False
        Me.FacilitiesConnectivityControl1.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fastest
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Hidden
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane1.DockedBefore = New System.Guid("0a4188aa-bcc0-4612-a05d-9a83beae4612")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(272, 150)
        DockableControlPane1.Control = Me.grpDirectory
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 347, 207)
        DockableControlPane1.Size = New System.Drawing.Size(57, 100)
        DockableControlPane1.Text = "Directory"
        DockableControlPane2.Control = Me.grpPhoneBook
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(311, 301, 347, 207)
        DockableControlPane2.Size = New System.Drawing.Size(106, 208)
        DockableControlPane2.Text = "Phone Book"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2})
        DockAreaPane1.Size = New System.Drawing.Size(1108, 107)
        DockAreaPane2.DockedBefore = New System.Guid("85fdbd4e-f1dd-4090-bb4b-a28e4d43f64f")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(891, 431)
        DockableControlPane3.Control = Me.grpRelatedSets
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(196, 291, 717, 88)
        DockableControlPane3.Size = New System.Drawing.Size(100, 46)
        DockableControlPane3.Text = "Related Sets"
        DockableControlPane4.Control = Me.grpNotes
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(155, 156, 454, 420)
        DockableControlPane4.Size = New System.Drawing.Size(100, 137)
        DockableControlPane4.Text = "Notes"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3, DockableControlPane4})
        DockAreaPane2.Size = New System.Drawing.Size(417, 536)
        DockAreaPane3.DockedBefore = New System.Guid("85523f7e-6223-4e80-916d-6e1196514f42")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(530, 768)
        DockableGroupPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane5.Control = Me.grpAccounting
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(363, 230, 347, 207)
        DockableControlPane5.Size = New System.Drawing.Size(80, 81)
        DockableControlPane5.Text = "Accounting"
        DockableControlPane6.Control = Me.grpEquipmentService
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(696, 360, 347, 207)
        DockableControlPane6.Size = New System.Drawing.Size(85, 98)
        DockableControlPane6.Text = "Equipment and Services"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane5, DockableControlPane6})
        DockableGroupPane1.Size = New System.Drawing.Size(80, 115)
        DockableControlPane7.Control = Me.grpConnectivity
        DockableControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(646, 63, 347, 207)
        DockableControlPane7.Size = New System.Drawing.Size(100, 146)
        DockableControlPane7.Text = "Connectivity"
        DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableGroupPane1, DockableControlPane7})
        DockAreaPane3.Size = New System.Drawing.Size(686, 536)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(799, 432)
        DockAreaPane4.DockedBefore = New System.Guid("dbc1643b-a830-4196-a3a7-c0d0d79e63b2")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(891, 431)
        DockAreaPane4.Size = New System.Drawing.Size(442, 370)
        DockAreaPane5.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane5.DockedBefore = New System.Guid("2bf25134-a2be-4c75-b27c-2de1cb875d7a")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(272, 150)
        DockAreaPane5.Size = New System.Drawing.Size(550, 165)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(244, 176)
        DockAreaPane6.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane6.DockedBefore = New System.Guid("11b57982-14b1-4547-8b17-5b1f0073e557")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(334, 195)
        DockAreaPane6.Size = New System.Drawing.Size(397, 219)
        DockAreaPane6.UnfilledSize = New System.Drawing.Size(244, 176)
        DockAreaPane7.DockedBefore = New System.Guid("19e9577a-b89b-4198-93ef-28a213369e8b")
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(100, 687)
        DockAreaPane7.Size = New System.Drawing.Size(518, 219)
        DockAreaPane7.UnfilledSize = New System.Drawing.Size(799, 432)
        DockAreaPane8.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane8.DockedBefore = New System.Guid("1a530883-882d-4cd3-8df4-6dc93061698a")
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(277, 209)
        DockAreaPane8.Size = New System.Drawing.Size(444, 186)
        DockAreaPane9.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane9.DockedBefore = New System.Guid("c7b34cd6-69f9-4560-b1db-59fe5bb6f7bf")
        DockAreaPane9.FloatingLocation = New System.Drawing.Point(289, 232)
        DockAreaPane9.Size = New System.Drawing.Size(312, 126)
        DockAreaPane10.FloatingLocation = New System.Drawing.Point(2484, 441)
        DockAreaPane10.Size = New System.Drawing.Size(395, 242)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8, DockAreaPane9, DockAreaPane10})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.WindowsVista
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.SideBySide
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio2005
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VS2008Toolbox
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 644)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1073, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 644)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1073, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 644)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1073, 0)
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
        Me.DockableWindow1.Controls.Add(Me.grpDirectory)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(386, 107)
        Me.DockableWindow1.TabIndex = 30
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpPhoneBook)
        Me.DockableWindow2.Location = New System.Drawing.Point(391, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(717, 107)
        Me.DockableWindow2.TabIndex = 31
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpRelatedSets)
        Me.DockableWindow3.Location = New System.Drawing.Point(5, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(417, 134)
        Me.DockableWindow3.TabIndex = 32
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpNotes)
        Me.DockableWindow4.Location = New System.Drawing.Point(5, 139)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(417, 397)
        Me.DockableWindow4.TabIndex = 33
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpAccounting)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(686, 211)
        Me.DockableWindow5.TabIndex = 34
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(1108, 112)
        Me.WindowDockingArea6.TabIndex = 29
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea9.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Right
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(686, 112)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(422, 536)
        Me.WindowDockingArea9.TabIndex = 0
        '
        'DockableWindow7
        '
        Me.DockableWindow7.Controls.Add(Me.grpEquipmentService)
        Me.DockableWindow7.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow7.Name = "DockableWindow7"
        Me.DockableWindow7.Owner = Me.UltraDockManager1
        Me.DockableWindow7.Size = New System.Drawing.Size(417, 134)
        Me.DockableWindow7.TabIndex = 35
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow7)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 112)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(686, 536)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.grpConnectivity)
        Me.DockableWindow6.Location = New System.Drawing.Point(0, 239)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(686, 297)
        Me.DockableWindow6.TabIndex = 36
        '
        'WindowDockingArea10
        '
        Me.WindowDockingArea10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea10.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea10.Name = "WindowDockingArea10"
        Me.WindowDockingArea10.Owner = Me.UltraDockManager1
        Me.WindowDockingArea10.Size = New System.Drawing.Size(442, 370)
        Me.WindowDockingArea10.TabIndex = 0
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(550, 165)
        Me.WindowDockingArea8.TabIndex = 33
        '
        'WindowDockingArea11
        '
        Me.WindowDockingArea11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea11.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea11.Name = "WindowDockingArea11"
        Me.WindowDockingArea11.Owner = Me.UltraDockManager1
        Me.WindowDockingArea11.Size = New System.Drawing.Size(397, 219)
        Me.WindowDockingArea11.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(518, 219)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(444, 186)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(312, 126)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(395, 242)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'grdPhoneBook
        '
        Me.grdPhoneBook.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPhoneBook.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPhoneBook.Location = New System.Drawing.Point(2, 3)
        Me.grdPhoneBook.Name = "grdPhoneBook"
        Me.grdPhoneBook.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdPhoneBook.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdPhoneBook.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPhoneBook.Size = New System.Drawing.Size(713, 83)
        Me.grdPhoneBook.SkipLoadIndicator = False
        Me.grdPhoneBook.TabIndex = 1
        '
        'FrmStandardDirectoryDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1108, 671)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea9)
        Me.Controls.Add(Me.WindowDockingArea6)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmStandardDirectoryDetail"
        Me.Text = "Standard Directory"
        Me.Controls.SetChildIndex(Me.WindowDockingArea6, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea9, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        CType(Me.grpDirectory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDirectory.ResumeLayout(False)
        CType(Me.grpPhoneBook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPhoneBook.ResumeLayout(False)
        CType(Me.grpRelatedSets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRelatedSets.ResumeLayout(False)
        CType(Me.cntTabData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cntTabData.ResumeLayout(False)
        CType(Me.grpNotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNotes.ResumeLayout(False)
        CType(Me.grpAccounting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAccounting.ResumeLayout(False)
        CType(Me.grpEquipmentService, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEquipmentService.ResumeLayout(False)
        CType(Me.grpConnectivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConnectivity.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.WindowDockingArea6.ResumeLayout(False)
        Me.WindowDockingArea9.ResumeLayout(False)
        Me.DockableWindow7.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents grpDirectory As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpConnectivity As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpPhoneBook As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpEquipmentService As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents amcDirectory As AddModifyDisplayControl
    Friend WithEvents grpAccounting As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents cntEquipmentService As EquipmentOrServicesControl
    Friend WithEvents cntAccountManagement As AccountManagementForCallNumberControl
    Friend WithEvents cntCustomerManagement As BilledAssignmentCustomerCodeManagementControl
    Friend WithEvents grpNotes As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cntNoteManager As Unique.CAIRS.UI.NoteManagerControl
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea10 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea11 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents FacilitiesConnectivityControl1 As CAIRS.FacilitiesConnectivityControl
    Friend WithEvents grpRelatedSets As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow7 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents cntTabData As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdRelatedSet As CAIRS.GridControl
    Friend WithEvents grdRelatedCiscoSet As CAIRS.GridControl
    Friend WithEvents grdRelatedCaltetixSet As CAIRS.GridControl
    Friend WithEvents grdPhoneBook As CAIRS.GridControl
End Class
