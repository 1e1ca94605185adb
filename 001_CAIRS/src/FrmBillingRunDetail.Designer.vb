<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillingRunDetail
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
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(4, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("b73427f0-28a3-4bae-8174-e3e8df5e050d"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("4236d94b-2537-49e7-8e29-fce0bceee013"), New System.Guid("4e3621f9-feaa-4e8b-ac2f-b1c1071b76ca"), 0, New System.Guid("b73427f0-28a3-4bae-8174-e3e8df5e050d"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("1ad178f2-f31e-4844-b454-8671f95546db"), New System.Guid("a3ef3a84-10b3-47fa-a673-09a082e1b755"), -1, New System.Guid("b73427f0-28a3-4bae-8174-e3e8df5e050d"), 0)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("67402f5e-65b5-444e-aeca-97e6396b8fd5"), New System.Guid("eb2b3447-7740-47fd-8dce-d431e217e423"), -1, New System.Guid("b73427f0-28a3-4bae-8174-e3e8df5e050d"), 1)
        Dim DockableGroupPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(4, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("2b31df6c-2561-4e58-9b36-74cfed5902b8"))
        Dim DockableGroupPane3 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("f00866ba-0d49-4c78-aff9-c6fc4e86381b"), New System.Guid("812b5143-2696-4107-a477-74e22d359f61"), -1, New System.Guid("2b31df6c-2561-4e58-9b36-74cfed5902b8"), -1)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("c4bd0f8a-2ece-4ae4-abea-db33457ba1f0"), New System.Guid("1114d1d1-4dc8-46a1-8718-1559779115ac"), -1, New System.Guid("f00866ba-0d49-4c78-aff9-c6fc4e86381b"), -1)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("8ddb2ec6-d38e-45e9-8c56-bb8ef7a3bafa"), New System.Guid("812b5143-2696-4107-a477-74e22d359f61"), 0, New System.Guid("f00866ba-0d49-4c78-aff9-c6fc4e86381b"), 1)
        Dim DockableGroupPane4 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("6638f508-0732-4ffc-93af-ccbc965d1e32"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("2b31df6c-2561-4e58-9b36-74cfed5902b8"), -1)
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("51b9bfc1-5022-4a8b-945f-23162416a398"), New System.Guid("3a2e0ce5-2b24-4f6a-87ef-78d1582d6bad"), -1, New System.Guid("6638f508-0732-4ffc-93af-ccbc965d1e32"), 1)
        Dim DockableControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("6facc5ec-8e37-4583-ae53-527a9097d453"), New System.Guid("eafa9c29-e180-4173-8853-2a573da6a6a1"), -1, New System.Guid("6638f508-0732-4ffc-93af-ccbc965d1e32"), 5)
        Dim DockableControlPane8 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("bd3d12d8-3588-4cd8-a58e-e95ba32b9156"), New System.Guid("bf1f5a5d-1f46-4cfb-9914-5abe258b0b96"), -1, New System.Guid("6638f508-0732-4ffc-93af-ccbc965d1e32"), -1)
        Dim DockableControlPane9 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("87db9ac7-213e-4d9a-bbfd-04031e53e9ec"), New System.Guid("c3ba3311-a20e-4e19-b00a-96468f4a8557"), 0, New System.Guid("6638f508-0732-4ffc-93af-ccbc965d1e32"), 0)
        Dim DockableControlPane10 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("4c113134-bc6f-42cd-8702-d8e7360ab26e"), New System.Guid("2a50fc85-314e-45fc-899a-49030b46e71f"), 0, New System.Guid("6638f508-0732-4ffc-93af-ccbc965d1e32"), 0)
        Dim DockableControlPane11 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("fcae1ac0-a88f-4801-a5b3-11cc1ebf0667"), New System.Guid("19634aba-b046-4d18-a1ae-21007b3993d3"), -1, New System.Guid("6638f508-0732-4ffc-93af-ccbc965d1e32"), 3)
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("19634aba-b046-4d18-a1ae-21007b3993d3"))
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("3a2e0ce5-2b24-4f6a-87ef-78d1582d6bad"))
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("bf1f5a5d-1f46-4cfb-9914-5abe258b0b96"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("c3ba3311-a20e-4e19-b00a-96468f4a8557"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("2a50fc85-314e-45fc-899a-49030b46e71f"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("4e3621f9-feaa-4e8b-ac2f-b1c1071b76ca"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("a3ef3a84-10b3-47fa-a673-09a082e1b755"))
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("eafa9c29-e180-4173-8853-2a573da6a6a1"))
        Dim DockAreaPane9 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("eb2b3447-7740-47fd-8dce-d431e217e423"))
        Dim DockAreaPane10 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("1114d1d1-4dc8-46a1-8718-1559779115ac"))
        Dim DockAreaPane11 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(CType(0, Infragistics.Win.UltraWinDock.DockedLocation), New System.Guid("812b5143-2696-4107-a477-74e22d359f61"))
        Me.amcBillingRun = New CAIRS.AddModifyDisplayControl
        Me.grpWarnings = New Infragistics.Win.Misc.UltraGroupBox
        Me.lstWarning = New Unique.CAIRS.UI.Specialized.GoodBadList
        Me.grpRateSummary = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdRateSummary = New CAIRS.GridControl
        Me.srchRateSummary = New CAIRS.GridSearchControl
        Me.NoteManagerControl1 = New Unique.CAIRS.UI.NoteManagerControl
        Me.grpEmailStatus = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdEmailStatus = New CAIRS.GridControl
        Me.srchEmailStatus = New CAIRS.GridSearchControl
        Me.grpBillingSummary = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdBillingSummary = New CAIRS.GridControl
        Me.stbBillingSummary = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.srchBillingSummary = New CAIRS.GridSearchControl
        Me.grpCallCharges = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdCallCharges = New CAIRS.GridControl
        Me.stbCallCharges = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.srchCallCharges = New CAIRS.GridSearchControl
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox
        Me.optCallChargeSummary = New System.Windows.Forms.RadioButton
        Me.optCallChargeRefunded = New System.Windows.Forms.RadioButton
        Me.optCallChargeTransferred = New System.Windows.Forms.RadioButton
        Me.optCallChargeImported = New System.Windows.Forms.RadioButton
        Me.grpTransfers = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdTransfers = New CAIRS.GridControl
        Me.stbTransfers = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.srchTransfers = New CAIRS.GridSearchControl
        Me.grpFB60 = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdFB60 = New CAIRS.GridControl
        Me.stbFB60 = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.srchFB60 = New CAIRS.GridSearchControl
        Me.grpFV50 = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdFV50 = New CAIRS.GridControl
        Me.stbFV50 = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.srchFV50 = New CAIRS.GridSearchControl
        Me.grpVendorInvoice = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdVendorInvoice = New CAIRS.GridControl
        Me.srchVendorInvoice = New CAIRS.GridSearchControl
        Me.stbVendorInvoice = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow12 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow8 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow9 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow7 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow11 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea11 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea10 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea12 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea14 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea16 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        CType(Me.grpWarnings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpWarnings.SuspendLayout()
        CType(Me.grpRateSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRateSummary.SuspendLayout()
        CType(Me.grpEmailStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEmailStatus.SuspendLayout()
        CType(Me.grpBillingSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBillingSummary.SuspendLayout()
        CType(Me.grpCallCharges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCallCharges.SuspendLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.grpTransfers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTransfers.SuspendLayout()
        CType(Me.grpFB60, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFB60.SuspendLayout()
        CType(Me.grpFV50, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFV50.SuspendLayout()
        CType(Me.grpVendorInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpVendorInvoice.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea9.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.DockableWindow12.SuspendLayout()
        Me.DockableWindow8.SuspendLayout()
        Me.DockableWindow9.SuspendLayout()
        Me.DockableWindow7.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.WindowDockingArea8.SuspendLayout()
        Me.DockableWindow11.SuspendLayout()
        Me.SuspendLayout()
        '
        'amcBillingRun
        '
        Me.amcBillingRun.BackColor = System.Drawing.Color.White
        Me.amcBillingRun.BannerImage = Nothing
        Me.amcBillingRun.BannerLabelText = Nothing
        Me.amcBillingRun.BannerVisible = False
        Me.amcBillingRun.Caption = Nothing
        Me.amcBillingRun.DefaultCustomDisplayDataset = Nothing
        Me.amcBillingRun.DontRetrieveDropDown = Nothing
        Me.amcBillingRun.IsValidateParticularFields = False
        Me.amcBillingRun.Location = New System.Drawing.Point(0, 19)
        Me.amcBillingRun.LstLimitFieldVisibility = Nothing
        Me.amcBillingRun.MetaEditManager = Nothing
        Me.amcBillingRun.ModelState = Nothing
        Me.amcBillingRun.Name = "amcBillingRun"
        Me.amcBillingRun.ShowBannerCaption = False
        Me.amcBillingRun.ShowCaption = False
        Me.amcBillingRun.ShowCardView = True
        Me.amcBillingRun.ShowImageSelectorOnByteField = True
        Me.amcBillingRun.Size = New System.Drawing.Size(282, 147)
        Me.amcBillingRun.SkipLoadIndicator = False
        Me.amcBillingRun.SuspendDisplayCustomizationChangeSaving = False
        Me.amcBillingRun.TabIndex = 21
        '
        'grpWarnings
        '
        Me.grpWarnings.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpWarnings.Controls.Add(Me.lstWarning)
        Me.grpWarnings.Location = New System.Drawing.Point(0, 19)
        Me.grpWarnings.Name = "grpWarnings"
        Me.grpWarnings.Size = New System.Drawing.Size(403, 147)
        Me.grpWarnings.TabIndex = 27
        Me.grpWarnings.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'lstWarning
        '
        Me.lstWarning.DataSource = Nothing
        Me.lstWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstWarning.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstWarning.Location = New System.Drawing.Point(2, 3)
        Me.lstWarning.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lstWarning.Name = "lstWarning"
        Me.lstWarning.Size = New System.Drawing.Size(399, 142)
        Me.lstWarning.TabIndex = 1
        '
        'grpRateSummary
        '
        Me.grpRateSummary.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpRateSummary.Controls.Add(Me.grdRateSummary)
        Me.grpRateSummary.Controls.Add(Me.srchRateSummary)
        Me.grpRateSummary.Location = New System.Drawing.Point(0, 19)
        Me.grpRateSummary.Name = "grpRateSummary"
        Me.grpRateSummary.Size = New System.Drawing.Size(375, 147)
        Me.grpRateSummary.TabIndex = 28
        Me.grpRateSummary.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdRateSummary
        '
        Me.grdRateSummary.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRateSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRateSummary.GroupByCaption = "Custom Summary - Add columns by dragging into the group by fields at the top.  Rem" & _
            "ove columns by double-clicking."
        Me.grdRateSummary.Location = New System.Drawing.Point(2, 39)
        Me.grdRateSummary.Name = "grdRateSummary"
        Me.grdRateSummary.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdRateSummary.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdRateSummary.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRateSummary.Size = New System.Drawing.Size(371, 106)
        Me.grdRateSummary.SkipLoadIndicator = False
        Me.grdRateSummary.TabIndex = 1
        Me.grdRateSummary.UseGroupByForColumnAssociation = False
        '
        'srchRateSummary
        '
        Me.srchRateSummary.BackColor = System.Drawing.SystemColors.Control
        Me.srchRateSummary.BannerImage = Nothing
        Me.srchRateSummary.BannerLabelText = ""
        Me.srchRateSummary.CustomLinkText = "Next"
        Me.srchRateSummary.CustomLinkVisible = False
        Me.srchRateSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchRateSummary.InitialSearchText = ""
        Me.srchRateSummary.Location = New System.Drawing.Point(2, 3)
        Me.srchRateSummary.Name = "srchRateSummary"
        Me.srchRateSummary.Size = New System.Drawing.Size(371, 36)
        Me.srchRateSummary.TabIndex = 0
        '
        'NoteManagerControl1
        '
        Me.NoteManagerControl1.AllowCreateCategories = False
        Me.NoteManagerControl1.AllowManageCategories = False
        Me.NoteManagerControl1.AllowUpdateCategories = False
        Me.NoteManagerControl1.IsEnabled = False
        Me.NoteManagerControl1.Location = New System.Drawing.Point(0, 19)
        Me.NoteManagerControl1.Name = "NoteManagerControl1"
        Me.NoteManagerControl1.Size = New System.Drawing.Size(280, 422)
        Me.NoteManagerControl1.SubjectVisibility = System.Windows.Visibility.Visible
        Me.NoteManagerControl1.TabIndex = 28
        '
        'grpEmailStatus
        '
        Me.grpEmailStatus.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpEmailStatus.Controls.Add(Me.grdEmailStatus)
        Me.grpEmailStatus.Controls.Add(Me.srchEmailStatus)
        Me.grpEmailStatus.Location = New System.Drawing.Point(0, 19)
        Me.grpEmailStatus.Name = "grpEmailStatus"
        Me.grpEmailStatus.Size = New System.Drawing.Size(280, 422)
        Me.grpEmailStatus.TabIndex = 36
        Me.grpEmailStatus.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdEmailStatus
        '
        Me.grdEmailStatus.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdEmailStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEmailStatus.GroupByCaption = "Custom Summary - Add columns by dragging into the group by fields at the top.  Rem" & _
            "ove columns by double-clicking."
        Me.grdEmailStatus.Location = New System.Drawing.Point(2, 38)
        Me.grdEmailStatus.Name = "grdEmailStatus"
        Me.grdEmailStatus.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdEmailStatus.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdEmailStatus.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdEmailStatus.Size = New System.Drawing.Size(276, 382)
        Me.grdEmailStatus.SkipLoadIndicator = False
        Me.grdEmailStatus.TabIndex = 2
        Me.grdEmailStatus.UseGroupByForColumnAssociation = False
        '
        'srchEmailStatus
        '
        Me.srchEmailStatus.BackColor = System.Drawing.SystemColors.Control
        Me.srchEmailStatus.BannerImage = Nothing
        Me.srchEmailStatus.BannerLabelText = "Email Status"
        Me.srchEmailStatus.CustomLinkText = "Next"
        Me.srchEmailStatus.CustomLinkVisible = False
        Me.srchEmailStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchEmailStatus.InitialSearchText = ""
        Me.srchEmailStatus.Location = New System.Drawing.Point(2, 3)
        Me.srchEmailStatus.Name = "srchEmailStatus"
        Me.srchEmailStatus.Size = New System.Drawing.Size(276, 35)
        Me.srchEmailStatus.TabIndex = 0
        '
        'grpBillingSummary
        '
        Me.grpBillingSummary.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpBillingSummary.Controls.Add(Me.grdBillingSummary)
        Me.grpBillingSummary.Controls.Add(Me.stbBillingSummary)
        Me.grpBillingSummary.Controls.Add(Me.srchBillingSummary)
        Me.grpBillingSummary.Location = New System.Drawing.Point(0, 19)
        Me.grpBillingSummary.Name = "grpBillingSummary"
        Me.grpBillingSummary.Size = New System.Drawing.Size(785, 422)
        Me.grpBillingSummary.TabIndex = 27
        Me.grpBillingSummary.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdBillingSummary
        '
        Me.grdBillingSummary.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdBillingSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdBillingSummary.GroupByCaption = "Custom Summary - Add columns by dragging into the group by fields at the top.  Rem" & _
            "ove columns by double-clicking."
        Me.grdBillingSummary.Location = New System.Drawing.Point(2, 39)
        Me.grdBillingSummary.Name = "grdBillingSummary"
        Me.grdBillingSummary.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdBillingSummary.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdBillingSummary.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdBillingSummary.Size = New System.Drawing.Size(781, 363)
        Me.grdBillingSummary.SkipLoadIndicator = False
        Me.grdBillingSummary.TabIndex = 1
        Me.grdBillingSummary.UseGroupByForColumnAssociation = False
        '
        'stbBillingSummary
        '
        Me.stbBillingSummary.Location = New System.Drawing.Point(2, 402)
        Me.stbBillingSummary.Name = "stbBillingSummary"
        Me.stbBillingSummary.Size = New System.Drawing.Size(781, 18)
        Me.stbBillingSummary.TabIndex = 3
        Me.stbBillingSummary.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'srchBillingSummary
        '
        Me.srchBillingSummary.BackColor = System.Drawing.SystemColors.Control
        Me.srchBillingSummary.BannerImage = Nothing
        Me.srchBillingSummary.BannerLabelText = ""
        Me.srchBillingSummary.CustomLinkText = "Next"
        Me.srchBillingSummary.CustomLinkVisible = False
        Me.srchBillingSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchBillingSummary.InitialSearchText = ""
        Me.srchBillingSummary.Location = New System.Drawing.Point(2, 3)
        Me.srchBillingSummary.Name = "srchBillingSummary"
        Me.srchBillingSummary.Size = New System.Drawing.Size(781, 36)
        Me.srchBillingSummary.TabIndex = 0
        '
        'grpCallCharges
        '
        Me.grpCallCharges.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpCallCharges.Controls.Add(Me.grdCallCharges)
        Me.grpCallCharges.Controls.Add(Me.stbCallCharges)
        Me.grpCallCharges.Controls.Add(Me.srchCallCharges)
        Me.grpCallCharges.Controls.Add(Me.UltraGroupBox2)
        Me.grpCallCharges.Location = New System.Drawing.Point(0, 19)
        Me.grpCallCharges.Name = "grpCallCharges"
        Me.grpCallCharges.Size = New System.Drawing.Size(785, 422)
        Me.grpCallCharges.TabIndex = 29
        Me.grpCallCharges.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdCallCharges
        '
        Me.grdCallCharges.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCallCharges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCallCharges.GroupByCaption = "Custom Summary - Add columns by dragging into the group by fields at the top.  Rem" & _
            "ove columns by double-clicking."
        Me.grdCallCharges.Location = New System.Drawing.Point(2, 73)
        Me.grdCallCharges.Name = "grdCallCharges"
        Me.grdCallCharges.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdCallCharges.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdCallCharges.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCallCharges.Size = New System.Drawing.Size(781, 329)
        Me.grdCallCharges.SkipLoadIndicator = False
        Me.grdCallCharges.TabIndex = 1
        Me.grdCallCharges.UseGroupByForColumnAssociation = False
        '
        'stbCallCharges
        '
        Me.stbCallCharges.Location = New System.Drawing.Point(2, 402)
        Me.stbCallCharges.Name = "stbCallCharges"
        Me.stbCallCharges.Size = New System.Drawing.Size(781, 18)
        Me.stbCallCharges.TabIndex = 4
        Me.stbCallCharges.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'srchCallCharges
        '
        Me.srchCallCharges.BackColor = System.Drawing.SystemColors.Control
        Me.srchCallCharges.BannerImage = Nothing
        Me.srchCallCharges.BannerLabelText = ""
        Me.srchCallCharges.CustomLinkText = "Next"
        Me.srchCallCharges.CustomLinkVisible = False
        Me.srchCallCharges.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchCallCharges.InitialSearchText = ""
        Me.srchCallCharges.Location = New System.Drawing.Point(2, 39)
        Me.srchCallCharges.Name = "srchCallCharges"
        Me.srchCallCharges.Size = New System.Drawing.Size(781, 34)
        Me.srchCallCharges.TabIndex = 0
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.UltraGroupBox2.Controls.Add(Me.optCallChargeSummary)
        Me.UltraGroupBox2.Controls.Add(Me.optCallChargeRefunded)
        Me.UltraGroupBox2.Controls.Add(Me.optCallChargeTransferred)
        Me.UltraGroupBox2.Controls.Add(Me.optCallChargeImported)
        Me.UltraGroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.UltraGroupBox2.Location = New System.Drawing.Point(2, 3)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(781, 36)
        Me.UltraGroupBox2.TabIndex = 8
        Me.UltraGroupBox2.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'optCallChargeSummary
        '
        Me.optCallChargeSummary.AutoSize = True
        Me.optCallChargeSummary.BackColor = System.Drawing.Color.Transparent
        Me.optCallChargeSummary.Location = New System.Drawing.Point(359, 10)
        Me.optCallChargeSummary.Name = "optCallChargeSummary"
        Me.optCallChargeSummary.Size = New System.Drawing.Size(207, 17)
        Me.optCallChargeSummary.TabIndex = 3
        Me.optCallChargeSummary.Text = "Transferred - Summary by Extension"
        Me.optCallChargeSummary.UseVisualStyleBackColor = False
        '
        'optCallChargeRefunded
        '
        Me.optCallChargeRefunded.AutoSize = True
        Me.optCallChargeRefunded.BackColor = System.Drawing.Color.Transparent
        Me.optCallChargeRefunded.Location = New System.Drawing.Point(223, 10)
        Me.optCallChargeRefunded.Name = "optCallChargeRefunded"
        Me.optCallChargeRefunded.Size = New System.Drawing.Size(131, 17)
        Me.optCallChargeRefunded.TabIndex = 2
        Me.optCallChargeRefunded.Text = "Transferred - Refund"
        Me.optCallChargeRefunded.UseVisualStyleBackColor = False
        '
        'optCallChargeTransferred
        '
        Me.optCallChargeTransferred.AutoSize = True
        Me.optCallChargeTransferred.BackColor = System.Drawing.Color.Transparent
        Me.optCallChargeTransferred.Location = New System.Drawing.Point(88, 10)
        Me.optCallChargeTransferred.Name = "optCallChargeTransferred"
        Me.optCallChargeTransferred.Size = New System.Drawing.Size(130, 17)
        Me.optCallChargeTransferred.TabIndex = 1
        Me.optCallChargeTransferred.Text = "Transferred - Charge"
        Me.optCallChargeTransferred.UseVisualStyleBackColor = False
        '
        'optCallChargeImported
        '
        Me.optCallChargeImported.AutoSize = True
        Me.optCallChargeImported.BackColor = System.Drawing.Color.Transparent
        Me.optCallChargeImported.Checked = True
        Me.optCallChargeImported.Location = New System.Drawing.Point(10, 10)
        Me.optCallChargeImported.Name = "optCallChargeImported"
        Me.optCallChargeImported.Size = New System.Drawing.Size(72, 17)
        Me.optCallChargeImported.TabIndex = 0
        Me.optCallChargeImported.TabStop = True
        Me.optCallChargeImported.Text = "Imported"
        Me.optCallChargeImported.UseVisualStyleBackColor = False
        '
        'grpTransfers
        '
        Me.grpTransfers.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpTransfers.Controls.Add(Me.grdTransfers)
        Me.grpTransfers.Controls.Add(Me.stbTransfers)
        Me.grpTransfers.Controls.Add(Me.srchTransfers)
        Me.grpTransfers.Location = New System.Drawing.Point(0, 19)
        Me.grpTransfers.Name = "grpTransfers"
        Me.grpTransfers.Size = New System.Drawing.Size(785, 422)
        Me.grpTransfers.TabIndex = 27
        Me.grpTransfers.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdTransfers
        '
        Me.grdTransfers.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdTransfers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTransfers.GroupByCaption = "Custom Summary - Add columns by dragging into the group by fields at the top.  Rem" & _
            "ove columns by double-clicking."
        Me.grdTransfers.Location = New System.Drawing.Point(2, 39)
        Me.grdTransfers.Name = "grdTransfers"
        Me.grdTransfers.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdTransfers.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdTransfers.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdTransfers.Size = New System.Drawing.Size(781, 363)
        Me.grdTransfers.SkipLoadIndicator = False
        Me.grdTransfers.TabIndex = 5
        Me.grdTransfers.UseGroupByForColumnAssociation = False
        '
        'stbTransfers
        '
        Me.stbTransfers.Location = New System.Drawing.Point(2, 402)
        Me.stbTransfers.Name = "stbTransfers"
        Me.stbTransfers.Size = New System.Drawing.Size(781, 18)
        Me.stbTransfers.TabIndex = 6
        Me.stbTransfers.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'srchTransfers
        '
        Me.srchTransfers.BackColor = System.Drawing.SystemColors.Control
        Me.srchTransfers.BannerImage = Nothing
        Me.srchTransfers.BannerLabelText = ""
        Me.srchTransfers.CustomLinkText = "Next"
        Me.srchTransfers.CustomLinkVisible = False
        Me.srchTransfers.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchTransfers.InitialSearchText = ""
        Me.srchTransfers.Location = New System.Drawing.Point(2, 3)
        Me.srchTransfers.Name = "srchTransfers"
        Me.srchTransfers.Size = New System.Drawing.Size(781, 36)
        Me.srchTransfers.TabIndex = 4
        '
        'grpFB60
        '
        Me.grpFB60.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpFB60.Controls.Add(Me.grdFB60)
        Me.grpFB60.Controls.Add(Me.stbFB60)
        Me.grpFB60.Controls.Add(Me.srchFB60)
        Me.grpFB60.Location = New System.Drawing.Point(0, 19)
        Me.grpFB60.Name = "grpFB60"
        Me.grpFB60.Size = New System.Drawing.Size(785, 422)
        Me.grpFB60.TabIndex = 27
        Me.grpFB60.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdFB60
        '
        Me.grdFB60.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFB60.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFB60.GroupByCaption = "Custom Summary - Add columns by dragging into the group by fields at the top.  Rem" & _
            "ove columns by double-clicking."
        Me.grdFB60.Location = New System.Drawing.Point(2, 37)
        Me.grdFB60.Name = "grdFB60"
        Me.grdFB60.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdFB60.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdFB60.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFB60.Size = New System.Drawing.Size(781, 365)
        Me.grdFB60.SkipLoadIndicator = False
        Me.grdFB60.TabIndex = 1
        Me.grdFB60.UseGroupByForColumnAssociation = False
        '
        'stbFB60
        '
        Me.stbFB60.Location = New System.Drawing.Point(2, 402)
        Me.stbFB60.Name = "stbFB60"
        Me.stbFB60.Size = New System.Drawing.Size(781, 18)
        Me.stbFB60.TabIndex = 4
        Me.stbFB60.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'srchFB60
        '
        Me.srchFB60.BackColor = System.Drawing.SystemColors.Control
        Me.srchFB60.BannerImage = Nothing
        Me.srchFB60.BannerLabelText = ""
        Me.srchFB60.CustomLinkText = "Next"
        Me.srchFB60.CustomLinkVisible = False
        Me.srchFB60.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchFB60.InitialSearchText = ""
        Me.srchFB60.Location = New System.Drawing.Point(2, 3)
        Me.srchFB60.Name = "srchFB60"
        Me.srchFB60.Size = New System.Drawing.Size(781, 34)
        Me.srchFB60.TabIndex = 0
        '
        'grpFV50
        '
        Me.grpFV50.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpFV50.Controls.Add(Me.grdFV50)
        Me.grpFV50.Controls.Add(Me.stbFV50)
        Me.grpFV50.Controls.Add(Me.srchFV50)
        Me.grpFV50.Location = New System.Drawing.Point(0, 19)
        Me.grpFV50.Name = "grpFV50"
        Me.grpFV50.Size = New System.Drawing.Size(785, 422)
        Me.grpFV50.TabIndex = 28
        Me.grpFV50.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdFV50
        '
        Me.grdFV50.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFV50.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFV50.GroupByCaption = "Custom Summary - Add columns by dragging into the group by fields at the top.  Rem" & _
            "ove columns by double-clicking."
        Me.grdFV50.Location = New System.Drawing.Point(2, 37)
        Me.grdFV50.Name = "grdFV50"
        Me.grdFV50.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdFV50.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdFV50.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFV50.Size = New System.Drawing.Size(781, 365)
        Me.grdFV50.SkipLoadIndicator = False
        Me.grdFV50.TabIndex = 1
        Me.grdFV50.UseGroupByForColumnAssociation = False
        '
        'stbFV50
        '
        Me.stbFV50.Location = New System.Drawing.Point(2, 402)
        Me.stbFV50.Name = "stbFV50"
        Me.stbFV50.Size = New System.Drawing.Size(781, 18)
        Me.stbFV50.TabIndex = 4
        Me.stbFV50.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'srchFV50
        '
        Me.srchFV50.BackColor = System.Drawing.SystemColors.Control
        Me.srchFV50.BannerImage = Nothing
        Me.srchFV50.BannerLabelText = ""
        Me.srchFV50.CustomLinkText = "Next"
        Me.srchFV50.CustomLinkVisible = False
        Me.srchFV50.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchFV50.InitialSearchText = ""
        Me.srchFV50.Location = New System.Drawing.Point(2, 3)
        Me.srchFV50.Name = "srchFV50"
        Me.srchFV50.Size = New System.Drawing.Size(781, 34)
        Me.srchFV50.TabIndex = 0
        '
        'grpVendorInvoice
        '
        Me.grpVendorInvoice.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpVendorInvoice.Controls.Add(Me.grdVendorInvoice)
        Me.grpVendorInvoice.Controls.Add(Me.srchVendorInvoice)
        Me.grpVendorInvoice.Controls.Add(Me.stbVendorInvoice)
        Me.grpVendorInvoice.Location = New System.Drawing.Point(0, 19)
        Me.grpVendorInvoice.Name = "grpVendorInvoice"
        Me.grpVendorInvoice.Size = New System.Drawing.Size(785, 422)
        Me.grpVendorInvoice.TabIndex = 2
        Me.grpVendorInvoice.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdVendorInvoice
        '
        Me.grdVendorInvoice.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdVendorInvoice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdVendorInvoice.GroupByCaption = "Custom Summary - Add columns by dragging into the group by fields at the top.  Rem" & _
            "ove columns by double-clicking."
        Me.grdVendorInvoice.Location = New System.Drawing.Point(2, 39)
        Me.grdVendorInvoice.Name = "grdVendorInvoice"
        Me.grdVendorInvoice.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdVendorInvoice.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdVendorInvoice.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdVendorInvoice.Size = New System.Drawing.Size(781, 363)
        Me.grdVendorInvoice.SkipLoadIndicator = False
        Me.grdVendorInvoice.TabIndex = 1
        Me.grdVendorInvoice.UseGroupByForColumnAssociation = False
        '
        'srchVendorInvoice
        '
        Me.srchVendorInvoice.BackColor = System.Drawing.SystemColors.Control
        Me.srchVendorInvoice.BannerImage = Nothing
        Me.srchVendorInvoice.BannerLabelText = ""
        Me.srchVendorInvoice.CustomLinkText = "Next"
        Me.srchVendorInvoice.CustomLinkVisible = False
        Me.srchVendorInvoice.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchVendorInvoice.InitialSearchText = ""
        Me.srchVendorInvoice.Location = New System.Drawing.Point(2, 3)
        Me.srchVendorInvoice.Name = "srchVendorInvoice"
        Me.srchVendorInvoice.Size = New System.Drawing.Size(781, 36)
        Me.srchVendorInvoice.TabIndex = 5
        '
        'stbVendorInvoice
        '
        Me.stbVendorInvoice.Location = New System.Drawing.Point(2, 402)
        Me.stbVendorInvoice.Name = "stbVendorInvoice"
        Me.stbVendorInvoice.Size = New System.Drawing.Size(781, 18)
        Me.stbVendorInvoice.TabIndex = 2
        Me.stbVendorInvoice.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.StandardSpeedPlus5
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.Small
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockableGroupPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockableGroupPane1.DockedBefore = New System.Guid("2b31df6c-2561-4e58-9b36-74cfed5902b8")
        DockableGroupPane1.FloatingLocation = New System.Drawing.Point(1685, 145)
        DockableControlPane1.Control = Me.amcBillingRun
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(12, 12, 561, 226)
        DockableControlPane1.Size = New System.Drawing.Size(42, 47)
        DockableControlPane1.Text = "Billing Run Information"
        DockableControlPane2.Control = Me.grpWarnings
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 297, 175)
        DockableControlPane2.Size = New System.Drawing.Size(60, 100)
        DockableControlPane2.Text = "Warnings"
        DockableControlPane3.Control = Me.grpRateSummary
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(682, 177, 388, 364)
        DockableControlPane3.Size = New System.Drawing.Size(56, 100)
        DockableControlPane3.Text = "Rate Summary"
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2, DockableControlPane3})
        DockableGroupPane1.SelectedTabIndex = 1
        DockableGroupPane1.Size = New System.Drawing.Size(1070, 166)
        DockableGroupPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockableGroupPane2.DockedBefore = New System.Guid("19634aba-b046-4d18-a1ae-21007b3993d3")
        DockableGroupPane2.FloatingLocation = New System.Drawing.Point(386, 153)
        DockableGroupPane3.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane4.Control = Me.NoteManagerControl1
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 523, 449)
        DockableControlPane4.Size = New System.Drawing.Size(307, 100)
        DockableControlPane4.Text = "Notes"
        DockableControlPane5.Control = Me.grpEmailStatus
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(101, 34, 869, 593)
        DockableControlPane5.Size = New System.Drawing.Size(100, 100)
        DockableControlPane5.Text = "Email Status"
        DockableGroupPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4, DockableControlPane5})
        DockableGroupPane3.Size = New System.Drawing.Size(307, 100)
        DockableGroupPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane6.Control = Me.grpBillingSummary
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 456, 228)
        DockableControlPane6.Size = New System.Drawing.Size(100, 100)
        DockableControlPane6.Text = "Billing Summary"
        DockableControlPane7.Control = Me.grpCallCharges
        DockableControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(0, 119, 1070, 422)
        DockableControlPane7.Size = New System.Drawing.Size(1070, 443)
        DockableControlPane7.Text = "Charges"
        DockableControlPane8.Control = Me.grpTransfers
        DockableControlPane8.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 403, 250)
        DockableControlPane8.Size = New System.Drawing.Size(100, 100)
        DockableControlPane8.Text = "Transfers"
        DockableControlPane9.Control = Me.grpFB60
        DockableControlPane9.OriginalControlBounds = New System.Drawing.Rectangle(140, 264, 419, 314)
        DockableControlPane9.Size = New System.Drawing.Size(100, 94)
        DockableControlPane9.Text = "FB60 - Import Summary"
        DockableControlPane10.Control = Me.grpFV50
        DockableControlPane10.OriginalControlBounds = New System.Drawing.Rectangle(252, 162, 419, 314)
        DockableControlPane10.Size = New System.Drawing.Size(100, 100)
        DockableControlPane10.Text = "FV50 - Transfer Summary"
        DockableControlPane11.Control = Me.grpVendorInvoice
        DockableControlPane11.OriginalControlBounds = New System.Drawing.Rectangle(10, 47, 409, 215)
        DockableControlPane11.Size = New System.Drawing.Size(1070, 443)
        DockableControlPane11.Text = "Vendor Invoices"
        DockableGroupPane4.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane6, DockableControlPane7, DockableControlPane8, DockableControlPane9, DockableControlPane10, DockableControlPane11})
        DockableGroupPane4.Size = New System.Drawing.Size(863, 300)
        DockableGroupPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableGroupPane3, DockableGroupPane4})
        DockableGroupPane2.Size = New System.Drawing.Size(1070, 466)
        DockableGroupPane2.UnfilledSize = New System.Drawing.Size(1070, 166)
        DockAreaPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane1.DockedBefore = New System.Guid("3a2e0ce5-2b24-4f6a-87ef-78d1582d6bad")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(3240, 456)
        DockAreaPane1.Size = New System.Drawing.Size(441, 224)
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane2.DockedBefore = New System.Guid("bf1f5a5d-1f46-4cfb-9914-5abe258b0b96")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1375, 380)
        DockAreaPane2.Size = New System.Drawing.Size(340, 219)
        DockAreaPane3.DockedBefore = New System.Guid("c3ba3311-a20e-4e19-b00a-96468f4a8557")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(1472, 548)
        DockAreaPane3.Size = New System.Drawing.Size(383, 254)
        DockAreaPane4.DockedBefore = New System.Guid("2a50fc85-314e-45fc-899a-49030b46e71f")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1506, 569)
        DockAreaPane4.Size = New System.Drawing.Size(446, 297)
        DockAreaPane5.DockedBefore = New System.Guid("4e3621f9-feaa-4e8b-ac2f-b1c1071b76ca")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1616, 557)
        DockAreaPane5.Size = New System.Drawing.Size(439, 280)
        DockAreaPane6.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane6.DockedBefore = New System.Guid("a3ef3a84-10b3-47fa-a673-09a082e1b755")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(1685, 145)
        DockAreaPane6.Size = New System.Drawing.Size(359, 166)
        DockAreaPane7.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane7.DockedBefore = New System.Guid("eafa9c29-e180-4173-8853-2a573da6a6a1")
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(1733, 192)
        DockAreaPane7.Size = New System.Drawing.Size(287, 185)
        DockAreaPane8.DockedBefore = New System.Guid("eb2b3447-7740-47fd-8dce-d431e217e423")
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(3119, 428)
        DockAreaPane8.Size = New System.Drawing.Size(737, 293)
        DockAreaPane9.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane9.DockedBefore = New System.Guid("1114d1d1-4dc8-46a1-8718-1559779115ac")
        DockAreaPane9.FloatingLocation = New System.Drawing.Point(2422, 198)
        DockAreaPane9.Size = New System.Drawing.Size(376, 352)
        DockAreaPane9.UnfilledSize = New System.Drawing.Size(1070, 166)
        DockAreaPane10.DockedBefore = New System.Guid("812b5143-2696-4107-a477-74e22d359f61")
        DockAreaPane10.FloatingLocation = New System.Drawing.Point(483, 535)
        DockAreaPane10.Size = New System.Drawing.Size(260, 264)
        DockAreaPane11.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane11.FloatingLocation = New System.Drawing.Point(3094, 375)
        DockAreaPane11.Size = New System.Drawing.Size(100, 100)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockableGroupPane1, DockableGroupPane2, DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8, DockAreaPane9, DockAreaPane10, DockAreaPane11})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredWindowWithIndicators
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.FillContainer
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.ExcelDefault
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.VisualStudio2005
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 637)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1070, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 637)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1070, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 24
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 637)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1070, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 25
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 26
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea9.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea9.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(1070, 171)
        Me.WindowDockingArea9.TabIndex = 0
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.amcBillingRun)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(282, 166)
        Me.DockableWindow4.TabIndex = 27
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpWarnings)
        Me.DockableWindow5.Location = New System.Drawing.Point(287, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(403, 166)
        Me.DockableWindow5.TabIndex = 28
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.grpRateSummary)
        Me.DockableWindow6.Location = New System.Drawing.Point(695, 0)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(375, 166)
        Me.DockableWindow6.TabIndex = 29
        '
        'DockableWindow12
        '
        Me.DockableWindow12.Controls.Add(Me.NoteManagerControl1)
        Me.DockableWindow12.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow12.Name = "DockableWindow12"
        Me.DockableWindow12.Owner = Me.UltraDockManager1
        Me.DockableWindow12.Size = New System.Drawing.Size(280, 443)
        Me.DockableWindow12.TabIndex = 30
        '
        'DockableWindow8
        '
        Me.DockableWindow8.Controls.Add(Me.grpEmailStatus)
        Me.DockableWindow8.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow8.Name = "DockableWindow8"
        Me.DockableWindow8.Owner = Me.UltraDockManager1
        Me.DockableWindow8.Size = New System.Drawing.Size(280, 443)
        Me.DockableWindow8.TabIndex = 31
        '
        'DockableWindow9
        '
        Me.DockableWindow9.Controls.Add(Me.grpBillingSummary)
        Me.DockableWindow9.Location = New System.Drawing.Point(285, 0)
        Me.DockableWindow9.Name = "DockableWindow9"
        Me.DockableWindow9.Owner = Me.UltraDockManager1
        Me.DockableWindow9.Size = New System.Drawing.Size(785, 443)
        Me.DockableWindow9.TabIndex = 32
        '
        'DockableWindow7
        '
        Me.DockableWindow7.Controls.Add(Me.grpCallCharges)
        Me.DockableWindow7.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow7.Name = "DockableWindow7"
        Me.DockableWindow7.Owner = Me.UltraDockManager1
        Me.DockableWindow7.Size = New System.Drawing.Size(785, 443)
        Me.DockableWindow7.TabIndex = 33
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpTransfers)
        Me.DockableWindow1.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(785, 443)
        Me.DockableWindow1.TabIndex = 34
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpFB60)
        Me.DockableWindow2.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(785, 443)
        Me.DockableWindow2.TabIndex = 35
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpFV50)
        Me.DockableWindow3.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(785, 443)
        Me.DockableWindow3.TabIndex = 36
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Controls.Add(Me.DockableWindow8)
        Me.WindowDockingArea8.Controls.Add(Me.DockableWindow9)
        Me.WindowDockingArea8.Controls.Add(Me.DockableWindow7)
        Me.WindowDockingArea8.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea8.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea8.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea8.Controls.Add(Me.DockableWindow11)
        Me.WindowDockingArea8.Controls.Add(Me.DockableWindow12)
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(0, 171)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(1070, 466)
        Me.WindowDockingArea8.TabIndex = 0
        '
        'DockableWindow11
        '
        Me.DockableWindow11.Controls.Add(Me.grpVendorInvoice)
        Me.DockableWindow11.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow11.Name = "DockableWindow11"
        Me.DockableWindow11.Owner = Me.UltraDockManager1
        Me.DockableWindow11.Size = New System.Drawing.Size(785, 443)
        Me.DockableWindow11.TabIndex = 37
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(441, 224)
        Me.WindowDockingArea5.TabIndex = 27
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(340, 219)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(383, 254)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea11
        '
        Me.WindowDockingArea11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea11.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea11.Name = "WindowDockingArea11"
        Me.WindowDockingArea11.Owner = Me.UltraDockManager1
        Me.WindowDockingArea11.Size = New System.Drawing.Size(446, 297)
        Me.WindowDockingArea11.TabIndex = 0
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(439, 280)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea10
        '
        Me.WindowDockingArea10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea10.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea10.Name = "WindowDockingArea10"
        Me.WindowDockingArea10.Owner = Me.UltraDockManager1
        Me.WindowDockingArea10.Size = New System.Drawing.Size(359, 166)
        Me.WindowDockingArea10.TabIndex = 0
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 171)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(287, 185)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(737, 293)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea12
        '
        Me.WindowDockingArea12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea12.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea12.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea12.Name = "WindowDockingArea12"
        Me.WindowDockingArea12.Owner = Me.UltraDockManager1
        Me.WindowDockingArea12.Size = New System.Drawing.Size(376, 352)
        Me.WindowDockingArea12.TabIndex = 0
        '
        'WindowDockingArea14
        '
        Me.WindowDockingArea14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea14.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea14.Location = New System.Drawing.Point(0, 171)
        Me.WindowDockingArea14.Name = "WindowDockingArea14"
        Me.WindowDockingArea14.Owner = Me.UltraDockManager1
        Me.WindowDockingArea14.Size = New System.Drawing.Size(260, 264)
        Me.WindowDockingArea14.TabIndex = 28
        '
        'WindowDockingArea16
        '
        Me.WindowDockingArea16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea16.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea16.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea16.Name = "WindowDockingArea16"
        Me.WindowDockingArea16.Owner = Me.UltraDockManager1
        Me.WindowDockingArea16.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea16.TabIndex = 0
        '
        'FrmBillingRunDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1070, 660)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea8)
        Me.Controls.Add(Me.WindowDockingArea9)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmBillingRunDetail"
        Me.Text = "Detail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea9, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea8, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpWarnings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWarnings.ResumeLayout(False)
        CType(Me.grpRateSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRateSummary.ResumeLayout(False)
        CType(Me.grpEmailStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEmailStatus.ResumeLayout(False)
        CType(Me.grpBillingSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBillingSummary.ResumeLayout(False)
        CType(Me.grpCallCharges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCallCharges.ResumeLayout(False)
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        Me.UltraGroupBox2.PerformLayout()
        CType(Me.grpTransfers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTransfers.ResumeLayout(False)
        CType(Me.grpFB60, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFB60.ResumeLayout(False)
        CType(Me.grpFV50, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFV50.ResumeLayout(False)
        CType(Me.grpVendorInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpVendorInvoice.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea9.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.DockableWindow12.ResumeLayout(False)
        Me.DockableWindow8.ResumeLayout(False)
        Me.DockableWindow9.ResumeLayout(False)
        Me.DockableWindow7.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.WindowDockingArea8.ResumeLayout(False)
        Me.DockableWindow11.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents amcBillingRun As CAIRS.AddModifyDisplayControl
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpFB60 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpFV50 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdFV50 As CAIRS.GridControl
    Friend WithEvents srchFV50 As CAIRS.GridSearchControl
    Friend WithEvents grdFB60 As GridControl
    Friend WithEvents srchFB60 As GridSearchControl
    Friend WithEvents grpBillingSummary As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdBillingSummary As GridControl
    Friend WithEvents srchBillingSummary As GridSearchControl
    Friend WithEvents grpVendorInvoice As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdVendorInvoice As GridControl
    Friend WithEvents stbFB60 As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents stbFV50 As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents stbBillingSummary As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents stbVendorInvoice As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents grpWarnings As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents srchVendorInvoice As GridSearchControl
    Friend WithEvents grpTransfers As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdTransfers As GridControl
    Friend WithEvents stbTransfers As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents srchTransfers As GridSearchControl
    Friend WithEvents lstWarning As Unique.CAIRS.UI.Specialized.GoodBadList
    Friend WithEvents grpCallCharges As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdCallCharges As GridControl
    Friend WithEvents stbCallCharges As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents srchCallCharges As GridSearchControl
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents optCallChargeRefunded As System.Windows.Forms.RadioButton
    Friend WithEvents optCallChargeTransferred As System.Windows.Forms.RadioButton
    Friend WithEvents optCallChargeImported As System.Windows.Forms.RadioButton
    Friend WithEvents grpRateSummary As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdRateSummary As GridControl
    Friend WithEvents srchRateSummary As GridSearchControl
    Friend WithEvents optCallChargeSummary As System.Windows.Forms.RadioButton
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow8 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow9 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow7 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea11 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea10 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents NoteManagerControl1 As Unique.CAIRS.UI.NoteManagerControl
    Friend WithEvents WindowDockingArea12 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow11 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea14 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpEmailStatus As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdEmailStatus As GridControl
    Friend WithEvents srchEmailStatus As GridSearchControl
    Friend WithEvents DockableWindow12 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea16 As Infragistics.Win.UltraWinDock.WindowDockingArea

End Class
