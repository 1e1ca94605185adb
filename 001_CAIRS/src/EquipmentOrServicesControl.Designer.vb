<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EquipmentOrServicesControl
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If

            If disposing Then
                DisposeManageGrid()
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.grpCallAccountHistory = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdEquipmentAndServices = New CAIRS.GridControl
        Me.grpCallSelectNumber = New Infragistics.Win.Misc.UltraGroupBox
        Me.cboCallNumberSelected = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblSelectCallNumber = New Infragistics.Win.Misc.UltraLabel
        Me.chkServices = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkEquipment = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.cboFilterForRows = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblFilterOption = New Infragistics.Win.Misc.UltraLabel
        CType(Me.grpCallAccountHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCallAccountHistory.SuspendLayout()
        CType(Me.grpCallSelectNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCallSelectNumber.SuspendLayout()
        CType(Me.cboCallNumberSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboFilterForRows, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpCallAccountHistory
        '
        Me.grpCallAccountHistory.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpCallAccountHistory.Controls.Add(Me.grdEquipmentAndServices)
        Me.grpCallAccountHistory.Controls.Add(Me.grpCallSelectNumber)
        Me.grpCallAccountHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCallAccountHistory.Location = New System.Drawing.Point(0, 0)
        Me.grpCallAccountHistory.Name = "grpCallAccountHistory"
        Me.grpCallAccountHistory.Size = New System.Drawing.Size(900, 366)
        Me.grpCallAccountHistory.TabIndex = 30
        Me.grpCallAccountHistory.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'grdEquipmentAndServices
        '
        Me.grdEquipmentAndServices.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdEquipmentAndServices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEquipmentAndServices.Location = New System.Drawing.Point(2, 33)
        Me.grdEquipmentAndServices.ManageKeyboardBehavior = True
        Me.grdEquipmentAndServices.Name = "grdEquipmentAndServices"
        Me.grdEquipmentAndServices.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdEquipmentAndServices.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdEquipmentAndServices.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdEquipmentAndServices.Size = New System.Drawing.Size(896, 331)
        Me.grdEquipmentAndServices.TabIndex = 22
        '
        'grpCallSelectNumber
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Me.grpCallSelectNumber.Appearance = Appearance1
        Me.grpCallSelectNumber.BorderStyle = CType(4, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpCallSelectNumber.Controls.Add(Me.cboCallNumberSelected)
        Me.grpCallSelectNumber.Controls.Add(Me.lblSelectCallNumber)
        Me.grpCallSelectNumber.Controls.Add(Me.chkServices)
        Me.grpCallSelectNumber.Controls.Add(Me.chkEquipment)
        Me.grpCallSelectNumber.Controls.Add(Me.cboFilterForRows)
        Me.grpCallSelectNumber.Controls.Add(Me.lblFilterOption)
        Me.grpCallSelectNumber.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpCallSelectNumber.Location = New System.Drawing.Point(2, 3)
        Me.grpCallSelectNumber.Name = "grpCallSelectNumber"
        Me.grpCallSelectNumber.Size = New System.Drawing.Size(896, 30)
        Me.grpCallSelectNumber.TabIndex = 23
        '
        'cboCallNumberSelected
        '
        Me.cboCallNumberSelected.CheckedListSettings.CheckStateMember = ""
        Appearance9.BackColor = System.Drawing.SystemColors.Window
        Appearance9.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cboCallNumberSelected.DisplayLayout.Appearance = Appearance9
        Me.cboCallNumberSelected.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cboCallNumberSelected.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance8.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance8.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance8.BorderColor = System.Drawing.SystemColors.Window
        Me.cboCallNumberSelected.DisplayLayout.GroupByBox.Appearance = Appearance8
        Appearance14.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboCallNumberSelected.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance14
        Me.cboCallNumberSelected.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance12.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance12.BackColor2 = System.Drawing.SystemColors.Control
        Appearance12.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance12.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboCallNumberSelected.DisplayLayout.GroupByBox.PromptAppearance = Appearance12
        Me.cboCallNumberSelected.DisplayLayout.MaxColScrollRegions = 1
        Me.cboCallNumberSelected.DisplayLayout.MaxRowScrollRegions = 1
        Appearance15.BackColor = System.Drawing.SystemColors.Window
        Appearance15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCallNumberSelected.DisplayLayout.Override.ActiveCellAppearance = Appearance15
        Appearance13.BackColor = System.Drawing.SystemColors.Highlight
        Appearance13.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cboCallNumberSelected.DisplayLayout.Override.ActiveRowAppearance = Appearance13
        Me.cboCallNumberSelected.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cboCallNumberSelected.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Me.cboCallNumberSelected.DisplayLayout.Override.CardAreaAppearance = Appearance7
        Appearance3.BorderColor = System.Drawing.Color.Silver
        Appearance3.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cboCallNumberSelected.DisplayLayout.Override.CellAppearance = Appearance3
        Me.cboCallNumberSelected.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cboCallNumberSelected.DisplayLayout.Override.CellPadding = 0
        Appearance2.BackColor = System.Drawing.SystemColors.Control
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.cboCallNumberSelected.DisplayLayout.Override.GroupByRowAppearance = Appearance2
        Appearance18.TextHAlignAsString = "Left"
        Me.cboCallNumberSelected.DisplayLayout.Override.HeaderAppearance = Appearance18
        Me.cboCallNumberSelected.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cboCallNumberSelected.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance16.BackColor = System.Drawing.SystemColors.Window
        Appearance16.BorderColor = System.Drawing.Color.Silver
        Me.cboCallNumberSelected.DisplayLayout.Override.RowAppearance = Appearance16
        Me.cboCallNumberSelected.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance19.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cboCallNumberSelected.DisplayLayout.Override.TemplateAddRowAppearance = Appearance19
        Me.cboCallNumberSelected.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cboCallNumberSelected.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cboCallNumberSelected.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cboCallNumberSelected.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cboCallNumberSelected.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboCallNumberSelected.Location = New System.Drawing.Point(447, 3)
        Me.cboCallNumberSelected.Name = "cboCallNumberSelected"
        Me.cboCallNumberSelected.Size = New System.Drawing.Size(126, 25)
        Me.cboCallNumberSelected.TabIndex = 7
        Me.cboCallNumberSelected.Visible = False
        '
        'lblSelectCallNumber
        '
        Me.lblSelectCallNumber.Location = New System.Drawing.Point(385, 7)
        Me.lblSelectCallNumber.Name = "lblSelectCallNumber"
        Me.lblSelectCallNumber.Size = New System.Drawing.Size(56, 14)
        Me.lblSelectCallNumber.TabIndex = 6
        Me.lblSelectCallNumber.Text = "Number:"
        Me.lblSelectCallNumber.Visible = False
        '
        'chkServices
        '
        Me.chkServices.Checked = True
        Me.chkServices.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkServices.Location = New System.Drawing.Point(293, 4)
        Me.chkServices.Name = "chkServices"
        Me.chkServices.Size = New System.Drawing.Size(82, 22)
        Me.chkServices.TabIndex = 5
        Me.chkServices.Text = "Services"
        '
        'chkEquipment
        '
        Me.chkEquipment.Checked = True
        Me.chkEquipment.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEquipment.Location = New System.Drawing.Point(191, 4)
        Me.chkEquipment.Name = "chkEquipment"
        Me.chkEquipment.Size = New System.Drawing.Size(96, 22)
        Me.chkEquipment.TabIndex = 4
        Me.chkEquipment.Text = "Equipment"
        '
        'cboFilterForRows
        '
        Me.cboFilterForRows.CheckedListSettings.CheckStateMember = ""
        Appearance10.BackColor = System.Drawing.SystemColors.Window
        Appearance10.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cboFilterForRows.DisplayLayout.Appearance = Appearance10
        Me.cboFilterForRows.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cboFilterForRows.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance11.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance11.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance11.BorderColor = System.Drawing.SystemColors.Window
        Me.cboFilterForRows.DisplayLayout.GroupByBox.Appearance = Appearance11
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboFilterForRows.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance4
        Me.cboFilterForRows.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance5.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance5.BackColor2 = System.Drawing.SystemColors.Control
        Appearance5.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance5.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboFilterForRows.DisplayLayout.GroupByBox.PromptAppearance = Appearance5
        Me.cboFilterForRows.DisplayLayout.MaxColScrollRegions = 1
        Me.cboFilterForRows.DisplayLayout.MaxRowScrollRegions = 1
        Appearance6.BackColor = System.Drawing.SystemColors.Window
        Appearance6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboFilterForRows.DisplayLayout.Override.ActiveCellAppearance = Appearance6
        Appearance17.BackColor = System.Drawing.SystemColors.Highlight
        Appearance17.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cboFilterForRows.DisplayLayout.Override.ActiveRowAppearance = Appearance17
        Me.cboFilterForRows.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cboFilterForRows.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance20.BackColor = System.Drawing.SystemColors.Window
        Me.cboFilterForRows.DisplayLayout.Override.CardAreaAppearance = Appearance20
        Appearance21.BorderColor = System.Drawing.Color.Silver
        Appearance21.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cboFilterForRows.DisplayLayout.Override.CellAppearance = Appearance21
        Me.cboFilterForRows.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cboFilterForRows.DisplayLayout.Override.CellPadding = 0
        Appearance22.BackColor = System.Drawing.SystemColors.Control
        Appearance22.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance22.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance22.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance22.BorderColor = System.Drawing.SystemColors.Window
        Me.cboFilterForRows.DisplayLayout.Override.GroupByRowAppearance = Appearance22
        Appearance23.TextHAlignAsString = "Left"
        Me.cboFilterForRows.DisplayLayout.Override.HeaderAppearance = Appearance23
        Me.cboFilterForRows.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cboFilterForRows.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance24.BackColor = System.Drawing.SystemColors.Window
        Appearance24.BorderColor = System.Drawing.Color.Silver
        Me.cboFilterForRows.DisplayLayout.Override.RowAppearance = Appearance24
        Me.cboFilterForRows.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance25.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cboFilterForRows.DisplayLayout.Override.TemplateAddRowAppearance = Appearance25
        Me.cboFilterForRows.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cboFilterForRows.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cboFilterForRows.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cboFilterForRows.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cboFilterForRows.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboFilterForRows.Location = New System.Drawing.Point(66, 3)
        Me.cboFilterForRows.Name = "cboFilterForRows"
        Me.cboFilterForRows.Size = New System.Drawing.Size(119, 25)
        Me.cboFilterForRows.TabIndex = 3
        '
        'lblFilterOption
        '
        Me.lblFilterOption.Location = New System.Drawing.Point(4, 7)
        Me.lblFilterOption.Name = "lblFilterOption"
        Me.lblFilterOption.Size = New System.Drawing.Size(56, 14)
        Me.lblFilterOption.TabIndex = 2
        Me.lblFilterOption.Text = "Show:"
        '
        'EquipmentOrServicesControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpCallAccountHistory)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "EquipmentOrServicesControl"
        Me.Size = New System.Drawing.Size(900, 366)
        CType(Me.grpCallAccountHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCallAccountHistory.ResumeLayout(False)
        CType(Me.grpCallSelectNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCallSelectNumber.ResumeLayout(False)
        Me.grpCallSelectNumber.PerformLayout()
        CType(Me.cboCallNumberSelected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboFilterForRows, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpCallAccountHistory As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdEquipmentAndServices As GridControl
    Friend WithEvents grpCallSelectNumber As Infragistics.Win.Misc.UltraGroupBox

    Friend WithEvents cboFilterForRows As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblFilterOption As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkServices As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkEquipment As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents cboCallNumberSelected As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblSelectCallNumber As Infragistics.Win.Misc.UltraLabel

End Class
