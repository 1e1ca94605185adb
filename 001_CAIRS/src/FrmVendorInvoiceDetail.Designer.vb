<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVendorInvoiceDetail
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
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("53de2099-4d5e-49f7-9fc1-983b83e21e39"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("3f8c3e4f-c97c-405d-b758-4b49fa1d2b54"), New System.Guid("d03b6933-9f2c-4b54-a9e0-6ff3f5992e15"), 0, New System.Guid("53de2099-4d5e-49f7-9fc1-983b83e21e39"), 0)
        Dim DockableControlPane8 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("e228f1a4-3c77-429a-b561-c7da0547ad29"), New System.Guid("d5b7731b-baa0-44d2-9865-ce1af373f41c"), -1, New System.Guid("53de2099-4d5e-49f7-9fc1-983b83e21e39"), -1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("66c72fd4-98a2-4178-8ac4-f8b221169a86"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("c87bf13b-259d-4872-8e18-cf46798b1055"), New System.Guid("57746ace-7960-4e1c-b1b6-1edf5bf27fef"), 0, New System.Guid("66c72fd4-98a2-4178-8ac4-f8b221169a86"), 0)
        Dim DockableControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("de60870e-8e7d-4117-93b2-8b7526b0bdbf"), New System.Guid("52cc3179-0006-4f3c-bb95-b4c3a8a14a6f"), -1, New System.Guid("66c72fd4-98a2-4178-8ac4-f8b221169a86"), -1)
        Dim DockableControlPane9 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("698254c1-a8fd-4b00-92cf-a3dc2b31b6e6"), New System.Guid("ffbb546d-27a2-46c2-a2b9-75642d348bb1"), -1, New System.Guid("66c72fd4-98a2-4178-8ac4-f8b221169a86"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("31a35e0d-d751-4659-b610-52617431e6d0"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("19382483-5fd1-4083-83b6-cbffb587df38"), New System.Guid("578723e1-ac44-4eb9-acb1-ae53b856eb9c"), 0, New System.Guid("31a35e0d-d751-4659-b610-52617431e6d0"), 0)
        Dim DockableControlPane11 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("4b98b728-57d2-4e05-a218-7821426d31af"), New System.Guid("1a73722a-cf10-4ee1-953b-6a6698aeba9f"), -1, New System.Guid("31a35e0d-d751-4659-b610-52617431e6d0"), -1)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("578723e1-ac44-4eb9-acb1-ae53b856eb9c"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("57746ace-7960-4e1c-b1b6-1edf5bf27fef"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("d03b6933-9f2c-4b54-a9e0-6ff3f5992e15"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("ffbb546d-27a2-46c2-a2b9-75642d348bb1"))
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("52cc3179-0006-4f3c-bb95-b4c3a8a14a6f"))
        Dim DockAreaPane9 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("1a73722a-cf10-4ee1-953b-6a6698aeba9f"))
        Dim DockAreaPane11 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("d5b7731b-baa0-44d2-9865-ce1af373f41c"))
        Me.grdRelatedImportFiles = New CAIRS.GridControl()
        Me.amcImportedCallTotals = New CAIRS.AddModifyDisplayControl()
        Me.amcCallChargeTotals = New CAIRS.AddModifyDisplayControl()
        Me.amcImportedEquipmentServiceTotals = New CAIRS.AddModifyDisplayControl()
        Me.amcInvoice = New CAIRS.AddModifyDisplayControl()
        Me.grpExchangeRateByType = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdExchangeRateByType = New CAIRS.GridControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.NoteManagerControl1 = New Unique.CAIRS.UI.NoteManagerControl()
        Me.WindowDockingArea10 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow7 = New Infragistics.Win.UltraWinDock.DockableWindow()

        CType(Me.grpExchangeRateByType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpExchangeRateByType.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.WindowDockingArea3.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.WindowDockingArea6.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.DockableWindow7.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdRelatedImportFiles
        '
        Me.grdRelatedImportFiles.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRelatedImportFiles.Location = New System.Drawing.Point(0, 19)
        Me.grdRelatedImportFiles.Name = "grdRelatedImportFiles"
        Me.grdRelatedImportFiles.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdRelatedImportFiles.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdRelatedImportFiles.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRelatedImportFiles.Size = New System.Drawing.Size(664, 135)
        Me.grdRelatedImportFiles.TabIndex = 28
        '
        'amcImportedCallTotals
        '
        Me.amcImportedCallTotals.BackColor = System.Drawing.Color.White
        Me.amcImportedCallTotals.BannerImage = Nothing
        Me.amcImportedCallTotals.BannerLabelText = Nothing
        Me.amcImportedCallTotals.BannerVisible = False
        Me.amcImportedCallTotals.Caption = Nothing
        Me.amcImportedCallTotals.DefaultCustomDisplayDataset = Nothing
        Me.amcImportedCallTotals.DontRetrieveDropDown = Nothing
        Me.amcImportedCallTotals.IsValidateParticularFields = False
        Me.amcImportedCallTotals.Location = New System.Drawing.Point(0, 19)
        Me.amcImportedCallTotals.LstLimitFieldVisibility = Nothing
        Me.amcImportedCallTotals.ModelState = Nothing
        Me.amcImportedCallTotals.Name = "amcImportedCallTotals"
        Me.amcImportedCallTotals.ShowBannerCaption = False
        Me.amcImportedCallTotals.ShowCaption = False
        Me.amcImportedCallTotals.ShowCardView = True
        Me.amcImportedCallTotals.ShowImageSelectorOnByteField = True
        Me.amcImportedCallTotals.Size = New System.Drawing.Size(472, 109)
        Me.amcImportedCallTotals.SuspendDisplayCustomizationChangeSaving = False
        Me.amcImportedCallTotals.TabIndex = 26
        '
        'amcCallChargeTotals
        '
        Me.amcCallChargeTotals.BackColor = System.Drawing.Color.White
        Me.amcCallChargeTotals.BannerImage = Nothing
        Me.amcCallChargeTotals.BannerLabelText = Nothing
        Me.amcCallChargeTotals.BannerVisible = False
        Me.amcCallChargeTotals.Caption = Nothing
        Me.amcCallChargeTotals.DefaultCustomDisplayDataset = Nothing
        Me.amcCallChargeTotals.DontRetrieveDropDown = Nothing
        Me.amcCallChargeTotals.IsValidateParticularFields = False
        Me.amcCallChargeTotals.Location = New System.Drawing.Point(0, 19)
        Me.amcCallChargeTotals.LstLimitFieldVisibility = Nothing
        Me.amcCallChargeTotals.ModelState = Nothing
        Me.amcCallChargeTotals.Name = "amcCallChargeTotals"
        Me.amcCallChargeTotals.ShowBannerCaption = False
        Me.amcCallChargeTotals.ShowCaption = False
        Me.amcCallChargeTotals.ShowCardView = True
        Me.amcCallChargeTotals.ShowImageSelectorOnByteField = True
        Me.amcCallChargeTotals.Size = New System.Drawing.Size(472, 84)
        Me.amcCallChargeTotals.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCallChargeTotals.TabIndex = 28
        '
        'amcImportedEquipmentServiceTotals
        '
        Me.amcImportedEquipmentServiceTotals.BackColor = System.Drawing.Color.White
        Me.amcImportedEquipmentServiceTotals.BannerImage = Nothing
        Me.amcImportedEquipmentServiceTotals.BannerLabelText = Nothing
        Me.amcImportedEquipmentServiceTotals.BannerVisible = False
        Me.amcImportedEquipmentServiceTotals.Caption = Nothing
        Me.amcImportedEquipmentServiceTotals.DefaultCustomDisplayDataset = Nothing
        Me.amcImportedEquipmentServiceTotals.DontRetrieveDropDown = Nothing
        Me.amcImportedEquipmentServiceTotals.IsValidateParticularFields = False
        Me.amcImportedEquipmentServiceTotals.Location = New System.Drawing.Point(0, 19)
        Me.amcImportedEquipmentServiceTotals.LstLimitFieldVisibility = Nothing
        Me.amcImportedEquipmentServiceTotals.ModelState = Nothing
        Me.amcImportedEquipmentServiceTotals.Name = "amcImportedEquipmentServiceTotals"
        Me.amcImportedEquipmentServiceTotals.ShowBannerCaption = False
        Me.amcImportedEquipmentServiceTotals.ShowCaption = False
        Me.amcImportedEquipmentServiceTotals.ShowCardView = True
        Me.amcImportedEquipmentServiceTotals.ShowImageSelectorOnByteField = True
        Me.amcImportedEquipmentServiceTotals.Size = New System.Drawing.Size(472, 87)
        Me.amcImportedEquipmentServiceTotals.SuspendDisplayCustomizationChangeSaving = False
        Me.amcImportedEquipmentServiceTotals.TabIndex = 27
        '
        'amcInvoice
        '
        Me.amcInvoice.BackColor = System.Drawing.Color.White
        Me.amcInvoice.BannerImage = Nothing
        Me.amcInvoice.BannerLabelText = Nothing
        Me.amcInvoice.BannerVisible = False
        Me.amcInvoice.Caption = Nothing
        Me.amcInvoice.DefaultCustomDisplayDataset = Nothing
        Me.amcInvoice.DontRetrieveDropDown = Nothing
        Me.amcInvoice.IsValidateParticularFields = False
        Me.amcInvoice.Location = New System.Drawing.Point(0, 19)
        Me.amcInvoice.LstLimitFieldVisibility = Nothing
        Me.amcInvoice.ModelState = Nothing
        Me.amcInvoice.Name = "amcInvoice"
        Me.amcInvoice.ShowBannerCaption = False
        Me.amcInvoice.ShowCaption = False
        Me.amcInvoice.ShowCardView = True
        Me.amcInvoice.ShowImageSelectorOnByteField = True
        Me.amcInvoice.Size = New System.Drawing.Size(516, 176)
        Me.amcInvoice.SuspendDisplayCustomizationChangeSaving = False
        Me.amcInvoice.TabIndex = 26
        '
        'grpExchangeRateByType
        '
        Me.grpExchangeRateByType.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangular3D
        Me.grpExchangeRateByType.Controls.Add(Me.grdExchangeRateByType)
        Me.grpExchangeRateByType.Location = New System.Drawing.Point(0, 19)
        Me.grpExchangeRateByType.Name = "grpExchangeRateByType"
        Me.grpExchangeRateByType.Size = New System.Drawing.Size(516, 128)
        Me.grpExchangeRateByType.TabIndex = 26
        Me.grpExchangeRateByType.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdExchangeRateByType
        '
        Me.grdExchangeRateByType.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdExchangeRateByType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdExchangeRateByType.Location = New System.Drawing.Point(2, 3)
        Me.grdExchangeRateByType.Name = "grdExchangeRateByType"
        Me.grdExchangeRateByType.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdExchangeRateByType.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdExchangeRateByType.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdExchangeRateByType.Size = New System.Drawing.Size(512, 123)
        Me.grdExchangeRateByType.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.UltraFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Small
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockableControlPane1.Control = Me.grdRelatedImportFiles
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(215, 167, 570, 256)
        DockableControlPane1.Size = New System.Drawing.Size(100, 24)
        DockableControlPane1.Text = "Related Media Import Files"
        DockableControlPane8.Control = Me.NoteManagerControl1
        DockableControlPane8.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 523, 449)
        DockableControlPane8.Size = New System.Drawing.Size(49, 100)
        DockableControlPane8.Text = "Notes"
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.VerticalSplit
        DockAreaPane1.DockedBefore = New System.Guid("66c72fd4-98a2-4178-8ac4-f8b221169a86")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(402, 649)
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane8})
        DockAreaPane1.SelectedTabIndex = 1
        DockAreaPane1.Size = New System.Drawing.Size(993, 154)
        DockableControlPane2.Control = Me.amcImportedCallTotals
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 662, 475)
        DockableControlPane2.Size = New System.Drawing.Size(100, 101)
        DockableControlPane2.Text = "Imported Call Totals"
        DockableControlPane7.Control = Me.amcCallChargeTotals
        DockableControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(232, 192, 472, 179)
        DockableControlPane7.Size = New System.Drawing.Size(100, 81)
        DockableControlPane7.Text = "Imported Charge Totals"
        DockableControlPane9.Control = Me.amcImportedEquipmentServiceTotals
        DockableControlPane9.OriginalControlBounds = New System.Drawing.Rectangle(232, 89, 472, 384)
        DockableControlPane9.Size = New System.Drawing.Size(100, 84)
        DockableControlPane9.Text = "Imported Equipment and Service Totals"
        DockAreaPane2.DockedBefore = New System.Guid("31a35e0d-d751-4659-b610-52617431e6d0")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(753, 410)
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2, DockableControlPane7, DockableControlPane9})
        DockAreaPane2.SelectedTabIndex = 1
        DockAreaPane2.Size = New System.Drawing.Size(472, 347)
        DockableControlPane3.Control = Me.amcInvoice
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(92, 123, 130, 51)
        DockableControlPane3.Size = New System.Drawing.Size(100, 37)
        DockableControlPane3.Text = "Invoice Information"
        DockableControlPane11.Control = Me.grpExchangeRateByType
        DockableControlPane11.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 424, 181)
        DockableControlPane11.Size = New System.Drawing.Size(100, 28)
        DockableControlPane11.Text = "Exchange Rate by Type"
        DockAreaPane3.DockedBefore = New System.Guid("578723e1-ac44-4eb9-acb1-ae53b856eb9c")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1207, 338)
        DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3, DockableControlPane11})
        DockAreaPane3.SelectedTabIndex = 1
        DockAreaPane3.Size = New System.Drawing.Size(516, 347)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(431, 581)
        DockAreaPane4.DockedBefore = New System.Guid("57746ace-7960-4e1c-b1b6-1edf5bf27fef")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1376, 359)
        DockAreaPane4.Size = New System.Drawing.Size(100, 100)
        DockAreaPane5.DockedBefore = New System.Guid("d03b6933-9f2c-4b54-a9e0-6ff3f5992e15")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(753, 410)
        DockAreaPane5.Size = New System.Drawing.Size(364, 302)
        DockAreaPane6.DockedBefore = New System.Guid("ffbb546d-27a2-46c2-a2b9-75642d348bb1")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(402, 649)
        DockAreaPane6.Size = New System.Drawing.Size(346, 184)
        DockAreaPane7.DockedBefore = New System.Guid("52cc3179-0006-4f3c-bb95-b4c3a8a14a6f")
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(1777, 370)
        DockAreaPane7.Size = New System.Drawing.Size(331, 257)
        DockAreaPane8.DockedBefore = New System.Guid("1a73722a-cf10-4ee1-953b-6a6698aeba9f")
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(1803, 263)
        DockAreaPane8.Size = New System.Drawing.Size(405, 100)
        DockAreaPane9.FloatingLocation = New System.Drawing.Point(1789, 344)
        DockAreaPane9.Size = New System.Drawing.Size(513, 182)
        DockAreaPane11.FloatingLocation = New System.Drawing.Point(696, 567)
        DockAreaPane11.Size = New System.Drawing.Size(328, 287)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8, DockAreaPane9, DockAreaPane11})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LiveWindows
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.WithRootLayoutManager
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 506)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(993, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 506)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(993, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 506)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(993, 0)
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
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grdRelatedImportFiles)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(664, 154)
        Me.DockableWindow4.TabIndex = 26
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.amcImportedCallTotals)
        Me.DockableWindow1.Location = New System.Drawing.Point(5, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(472, 128)
        Me.DockableWindow1.TabIndex = 28
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow7)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 347)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(993, 159)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea3.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Right
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(516, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(477, 347)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.amcCallChargeTotals)
        Me.DockableWindow5.Location = New System.Drawing.Point(5, 133)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(472, 103)
        Me.DockableWindow5.TabIndex = 29
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.amcImportedEquipmentServiceTotals)
        Me.DockableWindow2.Location = New System.Drawing.Point(5, 241)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(472, 106)
        Me.DockableWindow2.TabIndex = 30
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.amcInvoice)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(516, 195)
        Me.DockableWindow3.TabIndex = 31
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea6.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(516, 347)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.grpExchangeRateByType)
        Me.DockableWindow6.Location = New System.Drawing.Point(0, 200)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(516, 147)
        Me.DockableWindow6.TabIndex = 32
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(459, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea4.TabIndex = 26
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(364, 302)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 370)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(346, 184)
        Me.WindowDockingArea5.TabIndex = 27
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(331, 257)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(405, 100)
        Me.WindowDockingArea8.TabIndex = 0
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(513, 182)
        Me.WindowDockingArea9.TabIndex = 0
        '
        'NoteManagerControl1
        '
        Me.NoteManagerControl1.AllowCreateCategories = False
        Me.NoteManagerControl1.AllowManageCategories = False
        Me.NoteManagerControl1.AllowUpdateCategories = False
        Me.NoteManagerControl1.IsEnabled = False
        Me.NoteManagerControl1.Location = New System.Drawing.Point(0, 19)
        Me.NoteManagerControl1.Name = "NoteManagerControl1"
        Me.NoteManagerControl1.Size = New System.Drawing.Size(324, 135)
        Me.NoteManagerControl1.SubjectVisibility = System.Windows.Visibility.Visible
        Me.NoteManagerControl1.TabIndex = 26
        '
        'WindowDockingArea10
        '
        Me.WindowDockingArea10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea10.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea10.Name = "WindowDockingArea10"
        Me.WindowDockingArea10.Owner = Me.UltraDockManager1
        Me.WindowDockingArea10.Size = New System.Drawing.Size(328, 287)
        Me.WindowDockingArea10.TabIndex = 0
        '
        'DockableWindow7
        '
        Me.DockableWindow7.Controls.Add(Me.NoteManagerControl1)
        Me.DockableWindow7.Location = New System.Drawing.Point(669, 5)
        Me.DockableWindow7.Name = "DockableWindow7"
        Me.DockableWindow7.Owner = Me.UltraDockManager1
        Me.DockableWindow7.Size = New System.Drawing.Size(324, 154)
        Me.DockableWindow7.TabIndex = 27
        '
        'FrmVendorInvoiceDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(993, 529)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea6)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmVendorInvoiceDetail"
        Me.Text = "FrmVendorInvoiceDetail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea3, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea6, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpExchangeRateByType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpExchangeRateByType.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.WindowDockingArea3.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.WindowDockingArea6.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.DockableWindow7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents amcInvoice As AddModifyDisplayControl
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents grdRelatedImportFiles As GridControl
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents amcImportedCallTotals As AddModifyDisplayControl
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents amcImportedEquipmentServiceTotals As AddModifyDisplayControl
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents amcCallChargeTotals As AddModifyDisplayControl
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpExchangeRateByType As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grdExchangeRateByType As CAIRS.GridControl
    Friend WithEvents NoteManagerControl1 As Unique.CAIRS.UI.NoteManagerControl
    Friend WithEvents DockableWindow7 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea10 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
