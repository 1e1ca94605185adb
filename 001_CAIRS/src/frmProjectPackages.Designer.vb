<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProjectPackages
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("ad473f88-ea47-4c40-ba9e-b89cc81a25a1"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("cf22bea4-190b-4d3b-b402-d6153c234800"), New System.Guid("25505ca7-428c-434e-9963-a7917a1cd7bb"), CType(0, Integer), New System.Guid("ad473f88-ea47-4c40-ba9e-b89cc81a25a1"), CType(0, Integer))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("567d5c47-1d69-4693-a3c0-459c79ae181b"), New System.Guid("edb8cdaa-2adf-44f3-aa3f-c551e446890a"), CType(-1, Integer), New System.Guid("ad473f88-ea47-4c40-ba9e-b89cc81a25a1"), CType(0, Integer))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("77843ed8-fa5d-49de-9a96-8bb2cec2c78e"), New System.Guid("e515480b-9e39-4842-943b-ccab975c5faa"), CType(-1, Integer), New System.Guid("ad473f88-ea47-4c40-ba9e-b89cc81a25a1"), CType(0, Integer))
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("b9a72851-ecb4-498d-9a20-022ce19a6725"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("c2a33e65-08d5-4762-9847-148cbdc2436e"), New System.Guid("43c0b9c8-ca8c-4d90-9f5e-5dbcfb9a732a"), CType(-1, Integer), New System.Guid("b9a72851-ecb4-498d-9a20-022ce19a6725"), CType(-1, Integer))
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("9cd4e011-3d48-4da9-9fe4-13ffdfbd91ff"), New System.Guid("92dd9c0c-15b8-486b-87f1-a277124cedb7"), CType(-1, Integer), New System.Guid("b9a72851-ecb4-498d-9a20-022ce19a6725"), CType(-1, Integer))
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("03f59296-be87-4777-9580-d1890a0c8b18"), New System.Guid("de60eeac-63f7-4f89-8253-c35a3b4b98cd"), CType(-1, Integer), New System.Guid("b9a72851-ecb4-498d-9a20-022ce19a6725"), CType(-1, Integer))
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("92dd9c0c-15b8-486b-87f1-a277124cedb7"))
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("25505ca7-428c-434e-9963-a7917a1cd7bb"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("43c0b9c8-ca8c-4d90-9f5e-5dbcfb9a732a"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("de60eeac-63f7-4f89-8253-c35a3b4b98cd"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("edb8cdaa-2adf-44f3-aa3f-c551e446890a"))
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("e515480b-9e39-4842-943b-ccab975c5faa"))
        Me.amcSubFormDerived = New CAIRS.AddModifyDisplayControl
        Me.grpSubOrders = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdPackages = New CAIRS.GridControl
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox
        Me.cboFilterForRows = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblFilterOption = New Infragistics.Win.Misc.UltraLabel
        Me.btnToggleSelection = New Infragistics.Win.Misc.UltraButton
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.optDoubleClickAction = New Infragistics.Win.UltraWinEditors.UltraOptionSet
        Me.grpFields = New Infragistics.Win.Misc.UltraGroupBox
        Me.amcFields = New CAIRS.AddModifyDisplayControl
        Me.grpNotes = New Infragistics.Win.Misc.UltraGroupBox
        Me.NoteManagerControl1 = New Unique.CAIRS.UI.NoteManagerControl
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.txtDescription = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txtNotes = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        Me.WindowDockingArea10 = New Infragistics.Win.UltraWinDock.WindowDockingArea
        CType(Me.grpSubOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSubOrders.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.cboFilterForRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optDoubleClickAction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFields.SuspendLayout()
        CType(Me.grpNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNotes.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.SuspendLayout()
        '
        'amcSubFormDerived
        '
        Me.amcSubFormDerived.BackColor = System.Drawing.Color.Silver
        Me.amcSubFormDerived.BannerImage = Nothing
        Me.amcSubFormDerived.BannerLabelText = Nothing
        Me.amcSubFormDerived.BannerVisible = False
        Me.amcSubFormDerived.Caption = Nothing
        Me.amcSubFormDerived.DefaultCustomDisplayDataset = Nothing
        Me.amcSubFormDerived.DontRetrieveDropDown = Nothing
        Me.amcSubFormDerived.IsValidateParticularFields = False
        Me.amcSubFormDerived.Location = New System.Drawing.Point(0, 18)
        Me.amcSubFormDerived.LstLimitFieldVisibility = Nothing
        Me.amcSubFormDerived.ModelState = Nothing
        Me.amcSubFormDerived.Name = "amcSubFormDerived"
        Me.amcSubFormDerived.ShowBannerCaption = False
        Me.amcSubFormDerived.ShowCaption = True
        Me.amcSubFormDerived.ShowCardView = True
        Me.amcSubFormDerived.ShowImageSelectorOnByteField = True
        Me.amcSubFormDerived.Size = New System.Drawing.Size(297, 239)
        Me.amcSubFormDerived.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSubFormDerived.TabIndex = 21
        '
        'grpSubOrders
        '
        Me.grpSubOrders.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.BoxIn3D
        Me.grpSubOrders.Controls.Add(Me.grdPackages)
        Me.grpSubOrders.Controls.Add(Me.UltraGroupBox1)
        Me.grpSubOrders.Location = New System.Drawing.Point(0, 18)
        Me.grpSubOrders.Name = "grpSubOrders"
        Me.grpSubOrders.Size = New System.Drawing.Size(673, 153)
        Me.grpSubOrders.TabIndex = 33
        Me.grpSubOrders.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdPackages
        '
        Me.grdPackages.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPackages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPackages.Location = New System.Drawing.Point(1, 34)
        Me.grdPackages.Name = "grdPackages"
        Me.grdPackages.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdPackages.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdPackages.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPackages.Size = New System.Drawing.Size(671, 118)
        Me.grdPackages.TabIndex = 2
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.BoxIn3D
        Me.UltraGroupBox1.Controls.Add(Me.cboFilterForRows)
        Me.UltraGroupBox1.Controls.Add(Me.lblFilterOption)
        Me.UltraGroupBox1.Controls.Add(Me.btnToggleSelection)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel1)
        Me.UltraGroupBox1.Controls.Add(Me.optDoubleClickAction)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UltraGroupBox1.Location = New System.Drawing.Point(1, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(671, 34)
        Me.UltraGroupBox1.TabIndex = 34
        Me.UltraGroupBox1.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'cboFilterForRows
        '
        Me.cboFilterForRows.CheckedListSettings.CheckStateMember = ""
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cboFilterForRows.DisplayLayout.Appearance = Appearance1
        Me.cboFilterForRows.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cboFilterForRows.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.cboFilterForRows.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboFilterForRows.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance3
        Me.cboFilterForRows.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboFilterForRows.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.cboFilterForRows.DisplayLayout.MaxColScrollRegions = 1
        Me.cboFilterForRows.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboFilterForRows.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.SystemColors.Highlight
        Appearance6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cboFilterForRows.DisplayLayout.Override.ActiveRowAppearance = Appearance6
        Me.cboFilterForRows.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cboFilterForRows.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Me.cboFilterForRows.DisplayLayout.Override.CardAreaAppearance = Appearance7
        Appearance9.BorderColor = System.Drawing.Color.Silver
        Appearance9.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cboFilterForRows.DisplayLayout.Override.CellAppearance = Appearance9
        Me.cboFilterForRows.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cboFilterForRows.DisplayLayout.Override.CellPadding = 0
        Appearance11.BackColor = System.Drawing.SystemColors.Control
        Appearance11.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance11.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance11.BorderColor = System.Drawing.SystemColors.Window
        Me.cboFilterForRows.DisplayLayout.Override.GroupByRowAppearance = Appearance11
        Appearance14.TextHAlignAsString = "Left"
        Me.cboFilterForRows.DisplayLayout.Override.HeaderAppearance = Appearance14
        Me.cboFilterForRows.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cboFilterForRows.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance17.BackColor = System.Drawing.SystemColors.Window
        Appearance17.BorderColor = System.Drawing.Color.Silver
        Me.cboFilterForRows.DisplayLayout.Override.RowAppearance = Appearance17
        Me.cboFilterForRows.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance18.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cboFilterForRows.DisplayLayout.Override.TemplateAddRowAppearance = Appearance18
        Me.cboFilterForRows.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cboFilterForRows.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cboFilterForRows.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cboFilterForRows.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2003
        Me.cboFilterForRows.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboFilterForRows.Location = New System.Drawing.Point(172, 6)
        Me.cboFilterForRows.Name = "cboFilterForRows"
        Me.cboFilterForRows.Size = New System.Drawing.Size(154, 22)
        Me.cboFilterForRows.TabIndex = 5
        '
        'lblFilterOption
        '
        Appearance19.BackColor = System.Drawing.Color.Transparent
        Me.lblFilterOption.Appearance = Appearance19
        Me.lblFilterOption.Location = New System.Drawing.Point(128, 10)
        Me.lblFilterOption.Name = "lblFilterOption"
        Me.lblFilterOption.Size = New System.Drawing.Size(42, 14)
        Me.lblFilterOption.TabIndex = 4
        Me.lblFilterOption.Text = "Show:"
        '
        'btnToggleSelection
        '
        Me.btnToggleSelection.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btnToggleSelection.Location = New System.Drawing.Point(5, 5)
        Me.btnToggleSelection.Name = "btnToggleSelection"
        Me.btnToggleSelection.Size = New System.Drawing.Size(117, 23)
        Me.btnToggleSelection.TabIndex = 2
        Me.btnToggleSelection.Text = "Toggle Selection"
        '
        'UltraLabel1
        '
        Appearance20.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel1.Appearance = Appearance20
        Me.UltraLabel1.AutoSize = True
        Me.UltraLabel1.Location = New System.Drawing.Point(332, 10)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(44, 14)
        Me.UltraLabel1.TabIndex = 1
        Me.UltraLabel1.Text = "Launch:"
        '
        'optDoubleClickAction
        '
        Me.optDoubleClickAction.BackColor = System.Drawing.Color.Transparent
        Me.optDoubleClickAction.BackColorInternal = System.Drawing.Color.Transparent
        Me.optDoubleClickAction.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.optDoubleClickAction.Location = New System.Drawing.Point(379, 10)
        Me.optDoubleClickAction.Name = "optDoubleClickAction"
        Me.optDoubleClickAction.Size = New System.Drawing.Size(215, 15)
        Me.optDoubleClickAction.TabIndex = 0
        '
        'grpFields
        '
        Me.grpFields.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.BoxIn3D
        Me.grpFields.Controls.Add(Me.amcFields)
        Me.grpFields.Location = New System.Drawing.Point(0, 18)
        Me.grpFields.Name = "grpFields"
        Me.grpFields.Size = New System.Drawing.Size(673, 152)
        Me.grpFields.TabIndex = 27
        Me.grpFields.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'amcFields
        '
        Me.amcFields.BackColor = System.Drawing.Color.White
        Me.amcFields.BannerImage = Nothing
        Me.amcFields.BannerLabelText = Nothing
        Me.amcFields.BannerVisible = False
        Me.amcFields.Caption = Nothing
        Me.amcFields.DefaultCustomDisplayDataset = Nothing
        Me.amcFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcFields.DontRetrieveDropDown = Nothing
        Me.amcFields.IsValidateParticularFields = False
        Me.amcFields.Location = New System.Drawing.Point(1, 0)
        Me.amcFields.LstLimitFieldVisibility = Nothing
        Me.amcFields.ModelState = Nothing
        Me.amcFields.Name = "amcFields"
        Me.amcFields.ShowBannerCaption = False
        Me.amcFields.ShowCaption = False
        Me.amcFields.ShowCardView = True
        Me.amcFields.ShowImageSelectorOnByteField = True
        Me.amcFields.Size = New System.Drawing.Size(671, 151)
        Me.amcFields.SuspendDisplayCustomizationChangeSaving = False
        Me.amcFields.TabIndex = 3
        '
        'grpNotes
        '
        Me.grpNotes.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Invisible
        Me.grpNotes.Controls.Add(Me.NoteManagerControl1)
        Me.grpNotes.Location = New System.Drawing.Point(0, 18)
        Me.grpNotes.Name = "grpNotes"
        Me.grpNotes.Size = New System.Drawing.Size(673, 202)
        Me.grpNotes.TabIndex = 33
        Me.grpNotes.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'NoteManagerControl1
        '
        Me.NoteManagerControl1.AllowCreateCategories = False
        Me.NoteManagerControl1.AllowManageCategories = False
        Me.NoteManagerControl1.AllowUpdateCategories = False
        Me.NoteManagerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NoteManagerControl1.IsEnabled = False
        Me.NoteManagerControl1.Location = New System.Drawing.Point(2, 3)
        Me.NoteManagerControl1.Name = "NoteManagerControl1"
        Me.NoteManagerControl1.Size = New System.Drawing.Size(669, 197)
        Me.NoteManagerControl1.SubjectVisibility = System.Windows.Visibility.Visible
        Me.NoteManagerControl1.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.Fast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.VS2005
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("b9a72851-ecb4-498d-9a20-022ce19a6725")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1960, 463)
        DockableControlPane1.Control = Me.amcSubFormDerived
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(12, 142, 231, 216)
        DockableControlPane1.Size = New System.Drawing.Size(58, 112)
        DockableControlPane1.Text = "General Order Information"
        DockableControlPane2.Control = Me.txtDescription
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(168, 142, 461, 211)
        DockableControlPane2.Size = New System.Drawing.Size(100, 68)
        DockableControlPane2.Text = "General Description"
        DockableControlPane3.Control = Me.txtNotes
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(308, 359, 509, 168)
        DockableControlPane3.Size = New System.Drawing.Size(100, 66)
        DockableControlPane3.Text = "General Notes"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2, DockableControlPane3})
        DockAreaPane1.SelectedTabIndex = 2
        DockAreaPane1.Size = New System.Drawing.Size(297, 571)
        DockAreaPane2.DockedBefore = New System.Guid("92dd9c0c-15b8-486b-87f1-a277124cedb7")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(1976, 441)
        DockableControlPane4.Control = Me.grpSubOrders
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(151, 188, 673, 219)
        DockableControlPane4.Size = New System.Drawing.Size(100, 57)
        DockableControlPane4.Text = "Sub-Orders / Packages"
        DockableControlPane5.Control = Me.grpFields
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(100, 22, 490, 207)
        DockableControlPane5.Size = New System.Drawing.Size(115, 57)
        DockableControlPane5.Text = "Selected Sub-Order Package Fields"
        DockableControlPane6.Control = Me.grpNotes
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(0, 0, 501, 250)
        DockableControlPane6.Size = New System.Drawing.Size(100, 74)
        DockableControlPane6.Text = "Additional Notes"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4, DockableControlPane5, DockableControlPane6})
        DockAreaPane2.SelectedTabIndex = 1
        DockAreaPane2.Size = New System.Drawing.Size(673, 571)
        DockAreaPane2.UnfilledSize = New System.Drawing.Size(100, 509)
        DockAreaPane3.DockedBefore = New System.Guid("25505ca7-428c-434e-9963-a7917a1cd7bb")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(2287, 455)
        DockAreaPane3.Size = New System.Drawing.Size(347, 302)
        DockAreaPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane4.DockedBefore = New System.Guid("43c0b9c8-ca8c-4d90-9f5e-5dbcfb9a732a")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(1960, 463)
        DockAreaPane4.Size = New System.Drawing.Size(100, 100)
        DockAreaPane4.UnfilledSize = New System.Drawing.Size(100, 509)
        DockAreaPane5.DockedBefore = New System.Guid("de60eeac-63f7-4f89-8253-c35a3b4b98cd")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(2129, 439)
        DockAreaPane5.Size = New System.Drawing.Size(568, 324)
        DockAreaPane6.DockedBefore = New System.Guid("edb8cdaa-2adf-44f3-aa3f-c551e446890a")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(1427, 541)
        DockAreaPane6.Size = New System.Drawing.Size(744, 254)
        DockAreaPane7.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane7.DockedBefore = New System.Guid("e515480b-9e39-4842-943b-ccab975c5faa")
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(1426, 239)
        DockAreaPane7.Size = New System.Drawing.Size(515, 194)
        DockAreaPane8.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(1427, 400)
        DockAreaPane8.Size = New System.Drawing.Size(537, 218)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.Aero
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.XPTaskBarLayout
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.Default
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2003SoftBorders
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 509)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 28
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(821, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 509)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 29
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(821, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 30
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 509)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(821, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 31
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 32
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(302, 571)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.amcSubFormDerived)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(297, 256)
        Me.DockableWindow1.TabIndex = 33
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(302, 0)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(673, 571)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpSubOrders)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(673, 171)
        Me.DockableWindow3.TabIndex = 36
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpFields)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 176)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(673, 170)
        Me.DockableWindow2.TabIndex = 37
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpNotes)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 351)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(673, 220)
        Me.DockableWindow4.TabIndex = 38
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(244, 0)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(347, 302)
        Me.WindowDockingArea4.TabIndex = 33
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(100, 100)
        Me.WindowDockingArea3.TabIndex = 34
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(568, 324)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(744, 254)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(0, 18)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(297, 137)
        Me.txtDescription.TabIndex = 33
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(0, 18)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(297, 132)
        Me.txtNotes.TabIndex = 34
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.txtDescription)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 261)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(297, 155)
        Me.DockableWindow5.TabIndex = 34
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.txtNotes)
        Me.DockableWindow6.Location = New System.Drawing.Point(0, 421)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(297, 150)
        Me.DockableWindow6.TabIndex = 35
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea9.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(515, 194)
        Me.WindowDockingArea9.TabIndex = 0
        '
        'WindowDockingArea10
        '
        Me.WindowDockingArea10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea10.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea10.Name = "WindowDockingArea10"
        Me.WindowDockingArea10.Owner = Me.UltraDockManager1
        Me.WindowDockingArea10.Size = New System.Drawing.Size(537, 218)
        Me.WindowDockingArea10.TabIndex = 0
        '
        'FrmProjectPackages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(975, 594)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Name = "FrmProjectPackages"
        Me.Controls.SetChildIndex(Me.WindowDockingArea1, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea2, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpSubOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSubOrders.ResumeLayout(False)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        CType(Me.cboFilterForRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optDoubleClickAction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFields.ResumeLayout(False)
        CType(Me.grpNotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNotes.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow5.PerformLayout()
        Me.DockableWindow6.ResumeLayout(False)
        Me.DockableWindow6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdPackages As CAIRS.GridControl
    Friend WithEvents amcFields As AddModifyDisplayControl
    Friend WithEvents amcSubFormDerived As CAIRS.AddModifyDisplayControl
    Friend WithEvents grpFields As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents grpSubOrders As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents optDoubleClickAction As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents btnToggleSelection As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cboFilterForRows As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblFilterOption As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents grpNotes As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents NoteManagerControl1 As Unique.CAIRS.UI.NoteManagerControl
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents txtNotes As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtDescription As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea10 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
