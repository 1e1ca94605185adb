<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVendorInvoiceBilledDetail
    Inherits FrmGenericEditDetails

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("149500d1-4196-41ec-ae1d-b1eaa30871d4"))
        Dim DockableControlPane9 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("e40ac23a-d043-42b8-b0a4-59c8e394e0b1"), New System.Guid("126c129f-858d-43ac-b5ed-7f4f0d92465d"), 0, New System.Guid("149500d1-4196-41ec-ae1d-b1eaa30871d4"), 0)
        Dim DockableControlPane10 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f2b35ae2-f437-439a-a21c-8c7324d2cd38"), New System.Guid("acff3c53-3e1f-400c-9fda-071d88a13aa6"), -1, New System.Guid("149500d1-4196-41ec-ae1d-b1eaa30871d4"), -1)
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("072428af-9fb8-46aa-bcab-9d9a190e29ef"))
        Dim DockableGroupPane6 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("cfd018c7-49d0-4690-8980-1400fc0590b3"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("072428af-9fb8-46aa-bcab-9d9a190e29ef"), -1)
        Dim DockableGroupPane4 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("add4953b-d7d1-426a-8450-cfb59532a0c9"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("cfd018c7-49d0-4690-8980-1400fc0590b3"), -1)
        Dim DockableControlPane13 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("eaf3f944-d6e5-47b4-a089-320e0555e0c1"), New System.Guid("d8dac120-cc39-4d74-b466-b0d78a3ea5a7"), -1, New System.Guid("add4953b-d7d1-426a-8450-cfb59532a0c9"), 0)
        Dim DockableControlPane16 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("9e562292-d2c9-423e-9a6a-af151735a03a"), New System.Guid("40a18cf7-7553-4210-b5c9-5feff60db0c8"), 0, New System.Guid("add4953b-d7d1-426a-8450-cfb59532a0c9"), -1)
        Dim DockableControlPane19 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("61f519d2-85ba-4038-9976-bf7f3297ce34"), New System.Guid("cf50aa8c-0eee-4516-a6a6-b66c75673040"), -1, New System.Guid("add4953b-d7d1-426a-8450-cfb59532a0c9"), 1)
        Dim DockableControlPane20 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("85cc2cc2-bc42-4c99-b2e7-c5c24fa47882"), New System.Guid("c710938b-92e1-4fa8-adab-662b0fafbdaf"), -1, New System.Guid("cfd018c7-49d0-4690-8980-1400fc0590b3"), -1)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("dfed3ed6-b70a-4e85-8240-c3072beec129"), New System.Guid("c1975fe5-b415-4948-981f-6978d87db0d4"), 0, New System.Guid("072428af-9fb8-46aa-bcab-9d9a190e29ef"), 0)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("a65f9bdb-bbaa-412a-b9ee-b7473a3e0bdf"), New System.Guid("0d04eb82-5dee-4f3b-928d-ee4a549fc785"), 0, New System.Guid("072428af-9fb8-46aa-bcab-9d9a190e29ef"), 0)
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("40a18cf7-7553-4210-b5c9-5feff60db0c8"))
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("c1975fe5-b415-4948-981f-6978d87db0d4"))
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("0d04eb82-5dee-4f3b-928d-ee4a549fc785"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("126c129f-858d-43ac-b5ed-7f4f0d92465d"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("acff3c53-3e1f-400c-9fda-071d88a13aa6"))
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("c710938b-92e1-4fa8-adab-662b0fafbdaf"))
        Dim DockAreaPane9 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("d8dac120-cc39-4d74-b466-b0d78a3ea5a7"))
        Dim DockAreaPane10 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("cf50aa8c-0eee-4516-a6a6-b66c75673040"))
        Me.grpInvoice = New Infragistics.Win.Misc.UltraGroupBox
        Me.amcInvoice = New AddModifyDisplayControl
        Me.NoteManagerControl1 = New Unique.CAIRS.UI.NoteManagerControl
        Me.TxtInvoiceTotalValidation = New System.Windows.Forms.TextBox
        Me.grpImportedCallTotals = New Infragistics.Win.Misc.UltraGroupBox
        Me.amcCallTotal = New AddModifyDisplayControl
        Me.grpImportedCallChargeTotals = New Infragistics.Win.Misc.UltraGroupBox
        Me.amcCallChargeTotal = New AddModifyDisplayControl
        Me.grpRateSummary = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdRateSummary = New GridControl
        Me.grpFiles = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdFiles = New GridControl
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.grdCallFilters = New GridControl
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea11 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea10 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow7 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow8 = New Infragistics.Win.UltraWinDock.DockableWindow
        CType(Me.grpInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInvoice.SuspendLayout()
        CType(Me.grpImportedCallTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpImportedCallTotals.SuspendLayout()
        CType(Me.grpImportedCallChargeTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpImportedCallChargeTotals.SuspendLayout()
        CType(Me.grpRateSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRateSummary.SuspendLayout()
        CType(Me.grpFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFiles.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea5.SuspendLayout()
        Me.WindowDockingArea11.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.DockableWindow7.SuspendLayout()
        Me.DockableWindow8.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpInvoice
        '
        Me.grpInvoice.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpInvoice.Controls.Add(Me.amcInvoice)
        Me.grpInvoice.Location = New System.Drawing.Point(0, 19)
        Me.grpInvoice.Name = "grpInvoice"
        Me.grpInvoice.Size = New System.Drawing.Size(381, 427)
        Me.grpInvoice.TabIndex = 21
        Me.grpInvoice.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'amcInvoice
        '
        Me.amcInvoice.BackColor = System.Drawing.Color.White
        Me.amcInvoice.BannerImage = Nothing
        Me.amcInvoice.BannerLabelText = Nothing
        Me.amcInvoice.BannerVisible = False
        Me.amcInvoice.Caption = Nothing
        Me.amcInvoice.DefaultCustomDisplayDataset = Nothing
        Me.amcInvoice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcInvoice.DontRetrieveDropDown = Nothing
        Me.amcInvoice.IsValidateParticularFields = False
        Me.amcInvoice.Location = New System.Drawing.Point(2, 3)
        Me.amcInvoice.LstLimitFieldVisibility = Nothing
        Me.amcInvoice.ModelState = Nothing
        Me.amcInvoice.Name = "amcInvoice"
        Me.amcInvoice.ShowBannerCaption = False
        Me.amcInvoice.ShowCaption = False
        Me.amcInvoice.ShowCardView = True
        Me.amcInvoice.ShowImageSelectorOnByteField = True
        Me.amcInvoice.Size = New System.Drawing.Size(377, 422)
        Me.amcInvoice.SuspendDisplayCustomizationChangeSaving = False
        Me.amcInvoice.TabIndex = 0
        '
        'NoteManagerControl1
        '
        Me.NoteManagerControl1.AllowCreateCategories = False
        Me.NoteManagerControl1.AllowManageCategories = False
        Me.NoteManagerControl1.AllowUpdateCategories = False
        Me.NoteManagerControl1.IsEnabled = False
        Me.NoteManagerControl1.Location = New System.Drawing.Point(0, 19)
        Me.NoteManagerControl1.Name = "NoteManagerControl1"
        Me.NoteManagerControl1.Size = New System.Drawing.Size(381, 221)
        Me.NoteManagerControl1.SubjectVisibility = System.Windows.Visibility.Visible
        Me.NoteManagerControl1.TabIndex = 34
        '
        'TxtInvoiceTotalValidation
        '
        Me.TxtInvoiceTotalValidation.AcceptsReturn = True
        Me.TxtInvoiceTotalValidation.Location = New System.Drawing.Point(0, 19)
        Me.TxtInvoiceTotalValidation.Multiline = True
        Me.TxtInvoiceTotalValidation.Name = "TxtInvoiceTotalValidation"
        Me.TxtInvoiceTotalValidation.ReadOnly = True
        Me.TxtInvoiceTotalValidation.Size = New System.Drawing.Size(441, 98)
        Me.TxtInvoiceTotalValidation.TabIndex = 34
        '
        'grpImportedCallTotals
        '
        Me.grpImportedCallTotals.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpImportedCallTotals.Controls.Add(Me.amcCallTotal)
        Me.grpImportedCallTotals.Location = New System.Drawing.Point(0, 19)
        Me.grpImportedCallTotals.Name = "grpImportedCallTotals"
        Me.grpImportedCallTotals.Size = New System.Drawing.Size(441, 86)
        Me.grpImportedCallTotals.TabIndex = 24
        Me.grpImportedCallTotals.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'amcCallTotal
        '
        Me.amcCallTotal.BackColor = System.Drawing.Color.White
        Me.amcCallTotal.BannerImage = Nothing
        Me.amcCallTotal.BannerLabelText = Nothing
        Me.amcCallTotal.BannerVisible = False
        Me.amcCallTotal.Caption = Nothing
        Me.amcCallTotal.DefaultCustomDisplayDataset = Nothing
        Me.amcCallTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcCallTotal.DontRetrieveDropDown = Nothing
        Me.amcCallTotal.IsValidateParticularFields = False
        Me.amcCallTotal.Location = New System.Drawing.Point(2, 3)
        Me.amcCallTotal.LstLimitFieldVisibility = Nothing
        Me.amcCallTotal.ModelState = Nothing
        Me.amcCallTotal.Name = "amcCallTotal"
        Me.amcCallTotal.ShowBannerCaption = False
        Me.amcCallTotal.ShowCaption = False
        Me.amcCallTotal.ShowCardView = True
        Me.amcCallTotal.ShowImageSelectorOnByteField = True
        Me.amcCallTotal.Size = New System.Drawing.Size(437, 81)
        Me.amcCallTotal.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCallTotal.TabIndex = 1
        '
        'grpImportedCallChargeTotals
        '
        Me.grpImportedCallChargeTotals.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpImportedCallChargeTotals.Controls.Add(Me.amcCallChargeTotal)
        Me.grpImportedCallChargeTotals.Location = New System.Drawing.Point(0, 19)
        Me.grpImportedCallChargeTotals.Name = "grpImportedCallChargeTotals"
        Me.grpImportedCallChargeTotals.Size = New System.Drawing.Size(441, 89)
        Me.grpImportedCallChargeTotals.TabIndex = 25
        Me.grpImportedCallChargeTotals.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'amcCallChargeTotal
        '
        Me.amcCallChargeTotal.BackColor = System.Drawing.Color.White
        Me.amcCallChargeTotal.BannerImage = Nothing
        Me.amcCallChargeTotal.BannerLabelText = Nothing
        Me.amcCallChargeTotal.BannerVisible = False
        Me.amcCallChargeTotal.Caption = Nothing
        Me.amcCallChargeTotal.DefaultCustomDisplayDataset = Nothing
        Me.amcCallChargeTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcCallChargeTotal.DontRetrieveDropDown = Nothing
        Me.amcCallChargeTotal.IsValidateParticularFields = False
        Me.amcCallChargeTotal.Location = New System.Drawing.Point(2, 3)
        Me.amcCallChargeTotal.LstLimitFieldVisibility = Nothing
        Me.amcCallChargeTotal.ModelState = Nothing
        Me.amcCallChargeTotal.Name = "amcCallChargeTotal"
        Me.amcCallChargeTotal.ShowBannerCaption = False
        Me.amcCallChargeTotal.ShowCaption = False
        Me.amcCallChargeTotal.ShowCardView = True
        Me.amcCallChargeTotal.ShowImageSelectorOnByteField = True
        Me.amcCallChargeTotal.Size = New System.Drawing.Size(437, 84)
        Me.amcCallChargeTotal.SuspendDisplayCustomizationChangeSaving = False
        Me.amcCallChargeTotal.TabIndex = 2
        '
        'grpRateSummary
        '
        Me.grpRateSummary.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpRateSummary.Controls.Add(Me.grdRateSummary)
        Me.grpRateSummary.Location = New System.Drawing.Point(0, 19)
        Me.grpRateSummary.Name = "grpRateSummary"
        Me.grpRateSummary.Size = New System.Drawing.Size(761, 156)
        Me.grpRateSummary.TabIndex = 23
        Me.grpRateSummary.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdRateSummary
        '
        Me.grdRateSummary.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRateSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRateSummary.Location = New System.Drawing.Point(2, 3)
        Me.grdRateSummary.Name = "grdRateSummary"
        Me.grdRateSummary.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdRateSummary.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdRateSummary.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdRateSummary.Size = New System.Drawing.Size(757, 151)
        Me.grdRateSummary.TabIndex = 1
        '
        'grpFiles
        '
        Me.grpFiles.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.grpFiles.Controls.Add(Me.grdFiles)
        Me.grpFiles.Location = New System.Drawing.Point(0, 19)
        Me.grpFiles.Name = "grpFiles"
        Me.grpFiles.Size = New System.Drawing.Size(761, 147)
        Me.grpFiles.TabIndex = 22
        Me.grpFiles.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdFiles
        '
        Me.grdFiles.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFiles.Location = New System.Drawing.Point(2, 3)
        Me.grdFiles.Name = "grdFiles"
        Me.grdFiles.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdFiles.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdFiles.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdFiles.Size = New System.Drawing.Size(757, 142)
        Me.grdFiles.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.VeryFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.LeftAlignedText
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane5.DockedBefore = New System.Guid("072428af-9fb8-46aa-bcab-9d9a190e29ef")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1628, 390)
        DockableControlPane9.Control = Me.grpInvoice
        DockableControlPane9.OriginalControlBounds = New System.Drawing.Rectangle(84, 29, 273, 145)
        DockableControlPane9.Size = New System.Drawing.Size(100, 100)
        DockableControlPane9.Text = "Billed Invoice Information"
        DockableControlPane10.Control = Me.NoteManagerControl1
        DockableControlPane10.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 523, 449)
        DockableControlPane10.Size = New System.Drawing.Size(100, 54)
        DockableControlPane10.Text = "Notes"
        DockAreaPane5.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane9, DockableControlPane10})
        DockAreaPane5.SelectedTabIndex = 1
        DockAreaPane5.Size = New System.Drawing.Size(381, 691)
        DockAreaPane6.DockedBefore = New System.Guid("40a18cf7-7553-4210-b5c9-5feff60db0c8")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(2668, 378)
        DockableGroupPane6.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockableControlPane13.Control = Me.TxtInvoiceTotalValidation
        DockableControlPane13.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 100, 22)
        DockableControlPane13.Size = New System.Drawing.Size(100, 113)
        DockableControlPane13.Text = "Invoice Total Validation"
        DockableControlPane16.Control = Me.grpImportedCallTotals
        DockableControlPane16.OriginalControlBounds = New System.Drawing.Rectangle(662, 12, 273, 145)
        DockableControlPane16.Size = New System.Drawing.Size(100, 101)
        DockableControlPane16.Text = "Imported Call Totals"
        DockableControlPane19.Control = Me.grpImportedCallChargeTotals
        DockableControlPane19.OriginalControlBounds = New System.Drawing.Rectangle(662, 180, 273, 145)
        DockableControlPane19.Size = New System.Drawing.Size(100, 105)
        DockableControlPane19.Text = "Imported Charge Totals"
        DockableGroupPane4.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane13, DockableControlPane16, DockableControlPane19})
        DockableGroupPane4.SelectedTabIndex = 2
        DockableGroupPane4.Size = New System.Drawing.Size(67, 70)
        DockableControlPane20.Control = Me.grdCallFilters
        DockableControlPane20.OriginalControlBounds = New System.Drawing.Rectangle(276, 292, 158, 113)
        DockableControlPane20.Size = New System.Drawing.Size(48, 100)
        DockableControlPane20.Text = "Imported Call Filters"
        DockableGroupPane6.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableGroupPane4, DockableControlPane20})
        DockableGroupPane6.Size = New System.Drawing.Size(100, 120)
        DockableControlPane2.Control = Me.grpRateSummary
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(68, 180, 273, 145)
        DockableControlPane2.Size = New System.Drawing.Size(100, 62)
        DockableControlPane2.Text = "Rate Summary"
        DockableControlPane3.Control = Me.grpFiles
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(166, 331, 821, 223)
        DockableControlPane3.Size = New System.Drawing.Size(100, 59)
        DockableControlPane3.Text = "Related Media Import Files"
        DockAreaPane6.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableGroupPane6, DockableControlPane2, DockableControlPane3})
        DockAreaPane6.SelectedTabIndex = 1
        DockAreaPane6.Size = New System.Drawing.Size(761, 691)
        DockAreaPane6.UnfilledSize = New System.Drawing.Size(618, 623)
        DockAreaPane1.DockedBefore = New System.Guid("c1975fe5-b415-4948-981f-6978d87db0d4")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(2668, 378)
        DockAreaPane1.Size = New System.Drawing.Size(397, 147)
        DockAreaPane2.DockedBefore = New System.Guid("0d04eb82-5dee-4f3b-928d-ee4a549fc785")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2452, 445)
        DockAreaPane2.Size = New System.Drawing.Size(406, 139)
        DockAreaPane3.DockedBefore = New System.Guid("126c129f-858d-43ac-b5ed-7f4f0d92465d")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(2073, 632)
        DockAreaPane3.Size = New System.Drawing.Size(932, 182)
        DockAreaPane4.DockedBefore = New System.Guid("acff3c53-3e1f-400c-9fda-071d88a13aa6")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1628, 390)
        DockAreaPane4.Size = New System.Drawing.Size(309, 132)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(309, 580)
        DockAreaPane7.DockedBefore = New System.Guid("c710938b-92e1-4fa8-adab-662b0fafbdaf")
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(119, 487)
        DockAreaPane7.Size = New System.Drawing.Size(302, 244)
        DockAreaPane8.DockedBefore = New System.Guid("d8dac120-cc39-4d74-b466-b0d78a3ea5a7")
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(3777, 160)
        DockAreaPane8.Size = New System.Drawing.Size(100, 100)
        DockAreaPane9.DockedBefore = New System.Guid("cf50aa8c-0eee-4516-a6a6-b66c75673040")
        DockAreaPane9.FloatingLocation = New System.Drawing.Point(3667, 94)
        DockAreaPane9.Size = New System.Drawing.Size(100, 100)
        DockAreaPane9.UnfilledSize = New System.Drawing.Size(618, 623)
        DockAreaPane10.FloatingLocation = New System.Drawing.Point(3592, 112)
        DockAreaPane10.Size = New System.Drawing.Size(349, 141)
        DockAreaPane10.UnfilledSize = New System.Drawing.Size(618, 623)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane5, DockAreaPane6, DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane7, DockAreaPane8, DockAreaPane9, DockAreaPane10})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.SingleWindow
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.ExtendContainerSizeAtSides
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.ButtonAndVisualStudio
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.ToolWindow
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 580)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 26
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1120, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 580)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 27
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1120, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 28
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 580)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1120, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 29
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 30
        '
        'grdCallFilters
        '
        Me.grdCallFilters.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCallFilters.Location = New System.Drawing.Point(0, 19)
        Me.grdCallFilters.Name = "grdCallFilters"
        Me.grdCallFilters.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdCallFilters.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdCallFilters.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCallFilters.Size = New System.Drawing.Size(315, 321)
        Me.grdCallFilters.TabIndex = 1
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea5.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(386, 691)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea11
        '
        Me.WindowDockingArea11.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea11.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea11.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea11.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea11.Controls.Add(Me.DockableWindow7)
        Me.WindowDockingArea11.Controls.Add(Me.DockableWindow8)
        Me.WindowDockingArea11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea11.Location = New System.Drawing.Point(386, 0)
        Me.WindowDockingArea11.Name = "WindowDockingArea11"
        Me.WindowDockingArea11.Owner = Me.UltraDockManager1
        Me.WindowDockingArea11.Size = New System.Drawing.Size(761, 691)
        Me.WindowDockingArea11.TabIndex = 0
        '
        'WindowDockingArea10
        '
        Me.WindowDockingArea10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea10.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea10.Name = "WindowDockingArea10"
        Me.WindowDockingArea10.Owner = Me.UltraDockManager1
        Me.WindowDockingArea10.Size = New System.Drawing.Size(397, 147)
        Me.WindowDockingArea10.TabIndex = 0
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(406, 139)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(932, 182)
        Me.WindowDockingArea4.TabIndex = 31
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(309, 132)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(302, 244)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(568, 0)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea9.TabIndex = 34
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(386, 0)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea8.TabIndex = 33
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(349, 141)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpInvoice)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(381, 446)
        Me.DockableWindow1.TabIndex = 31
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.NoteManagerControl1)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 451)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(381, 240)
        Me.DockableWindow2.TabIndex = 32
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.TxtInvoiceTotalValidation)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(441, 117)
        Me.DockableWindow3.TabIndex = 33
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpImportedCallTotals)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 122)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(441, 105)
        Me.DockableWindow4.TabIndex = 34
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grdCallFilters)
        Me.DockableWindow5.Location = New System.Drawing.Point(446, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(315, 340)
        Me.DockableWindow5.TabIndex = 36
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.grpRateSummary)
        Me.DockableWindow6.Location = New System.Drawing.Point(0, 345)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(761, 175)
        Me.DockableWindow6.TabIndex = 37
        '
        'DockableWindow7
        '
        Me.DockableWindow7.Controls.Add(Me.grpFiles)
        Me.DockableWindow7.Location = New System.Drawing.Point(0, 525)
        Me.DockableWindow7.Name = "DockableWindow7"
        Me.DockableWindow7.Owner = Me.UltraDockManager1
        Me.DockableWindow7.Size = New System.Drawing.Size(761, 166)
        Me.DockableWindow7.TabIndex = 38
        '
        'DockableWindow8
        '
        Me.DockableWindow8.Controls.Add(Me.grpImportedCallChargeTotals)
        Me.DockableWindow8.Location = New System.Drawing.Point(0, 232)
        Me.DockableWindow8.Name = "DockableWindow8"
        Me.DockableWindow8.Owner = Me.UltraDockManager1
        Me.DockableWindow8.Size = New System.Drawing.Size(441, 108)
        Me.DockableWindow8.TabIndex = 35
        '
        'FrmVendorInvoiceBilledDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1147, 714)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea11)
        Me.Controls.Add(Me.WindowDockingArea5)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmVendorInvoiceBilledDetail"
        Me.Text = "Billed Invoice Detail"
        Me.Controls.SetChildIndex(Me.WindowDockingArea5, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea11, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInvoice.ResumeLayout(False)
        CType(Me.grpImportedCallTotals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpImportedCallTotals.ResumeLayout(False)
        CType(Me.grpImportedCallChargeTotals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpImportedCallChargeTotals.ResumeLayout(False)
        CType(Me.grpRateSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRateSummary.ResumeLayout(False)
        CType(Me.grpFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFiles.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea5.ResumeLayout(False)
        Me.WindowDockingArea11.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow3.PerformLayout()
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.DockableWindow7.ResumeLayout(False)
        Me.DockableWindow8.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpInvoice As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpFiles As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpRateSummary As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpImportedCallTotals As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpImportedCallChargeTotals As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents amcInvoice As AddModifyDisplayControl
    Friend WithEvents grdFiles As GridControl
    Friend WithEvents grdRateSummary As GridControl
    Friend WithEvents amcCallTotal As AddModifyDisplayControl
    Friend WithEvents amcCallChargeTotal As AddModifyDisplayControl
    Friend WithEvents TxtInvoiceTotalValidation As System.Windows.Forms.TextBox
    Friend WithEvents NoteManagerControl1 As Unique.CAIRS.UI.NoteManagerControl
    Friend WithEvents grdCallFilters As GridControl
    Friend WithEvents WindowDockingArea11 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow7 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow8 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea10 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
