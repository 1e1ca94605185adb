<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetTypeSwitchAssignment
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.lblButtonType = New System.Windows.Forms.Label
        Me.lblButtonQty = New System.Windows.Forms.Label
        Me.btnCreateBtnAssignments = New System.Windows.Forms.Button
        Me.cboButtonType = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cboButtonQty = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.chkContinuous = New System.Windows.Forms.CheckBox
        Me.txtBeginningNumber = New System.Windows.Forms.TextBox
        Me.lblBeginningNumber = New System.Windows.Forms.Label
        Me.amcSetTypeBySwitchType = New CAIRS.AddModifyDisplayControl
        Me.grdSwitch = New CAIRS.GridControl
        CType(Me.cboButtonType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboButtonQty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblButtonType
        '
        Me.lblButtonType.AutoSize = True
        Me.lblButtonType.Location = New System.Drawing.Point(5, 5)
        Me.lblButtonType.Name = "lblButtonType"
        Me.lblButtonType.Size = New System.Drawing.Size(84, 13)
        Me.lblButtonType.TabIndex = 1
        Me.lblButtonType.Text = "Set Button Type"
        '
        'lblButtonQty
        '
        Me.lblButtonQty.AutoSize = True
        Me.lblButtonQty.Location = New System.Drawing.Point(205, 4)
        Me.lblButtonQty.Name = "lblButtonQty"
        Me.lblButtonQty.Size = New System.Drawing.Size(262, 13)
        Me.lblButtonQty.TabIndex = 0
        Me.lblButtonQty.Text = "Total Number of Buttons for Selected Set Button Type"
        '
        'btnCreateBtnAssignments
        '
        Me.btnCreateBtnAssignments.Location = New System.Drawing.Point(343, 23)
        Me.btnCreateBtnAssignments.Name = "btnCreateBtnAssignments"
        Me.btnCreateBtnAssignments.Size = New System.Drawing.Size(170, 22)
        Me.btnCreateBtnAssignments.TabIndex = 4
        Me.btnCreateBtnAssignments.Text = "Create New Assignments" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btnCreateBtnAssignments.UseVisualStyleBackColor = True
        '
        'cboButtonType
        '
        Me.cboButtonType.CheckedListSettings.CheckStateMember = ""
        Appearance21.BackColor = System.Drawing.SystemColors.Window
        Appearance21.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cboButtonType.DisplayLayout.Appearance = Appearance21
        Me.cboButtonType.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cboButtonType.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance22.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance22.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance22.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance22.BorderColor = System.Drawing.SystemColors.Window
        Me.cboButtonType.DisplayLayout.GroupByBox.Appearance = Appearance22
        Appearance23.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboButtonType.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance23
        Me.cboButtonType.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance24.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance24.BackColor2 = System.Drawing.SystemColors.Control
        Appearance24.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance24.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboButtonType.DisplayLayout.GroupByBox.PromptAppearance = Appearance24
        Me.cboButtonType.DisplayLayout.MaxColScrollRegions = 1
        Me.cboButtonType.DisplayLayout.MaxRowScrollRegions = 1
        Appearance25.BackColor = System.Drawing.SystemColors.Window
        Appearance25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboButtonType.DisplayLayout.Override.ActiveCellAppearance = Appearance25
        Appearance26.BackColor = System.Drawing.SystemColors.Highlight
        Appearance26.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cboButtonType.DisplayLayout.Override.ActiveRowAppearance = Appearance26
        Me.cboButtonType.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cboButtonType.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance27.BackColor = System.Drawing.SystemColors.Window
        Me.cboButtonType.DisplayLayout.Override.CardAreaAppearance = Appearance27
        Appearance28.BorderColor = System.Drawing.Color.Silver
        Appearance28.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cboButtonType.DisplayLayout.Override.CellAppearance = Appearance28
        Me.cboButtonType.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cboButtonType.DisplayLayout.Override.CellPadding = 0
        Appearance29.BackColor = System.Drawing.SystemColors.Control
        Appearance29.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance29.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance29.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance29.BorderColor = System.Drawing.SystemColors.Window
        Me.cboButtonType.DisplayLayout.Override.GroupByRowAppearance = Appearance29
        Appearance30.TextHAlignAsString = "Left"
        Me.cboButtonType.DisplayLayout.Override.HeaderAppearance = Appearance30
        Me.cboButtonType.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cboButtonType.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance31.BackColor = System.Drawing.SystemColors.Window
        Appearance31.BorderColor = System.Drawing.Color.Silver
        Me.cboButtonType.DisplayLayout.Override.RowAppearance = Appearance31
        Me.cboButtonType.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance32.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cboButtonType.DisplayLayout.Override.TemplateAddRowAppearance = Appearance32
        Me.cboButtonType.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cboButtonType.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cboButtonType.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cboButtonType.Location = New System.Drawing.Point(8, 24)
        Me.cboButtonType.Name = "cboButtonType"
        Me.cboButtonType.Size = New System.Drawing.Size(179, 22)
        Me.cboButtonType.TabIndex = 2
        Me.cboButtonType.Text = "Button Type"
        '
        'cboButtonQty
        '
        Me.cboButtonQty.CheckedListSettings.CheckStateMember = ""
        Appearance45.BackColor = System.Drawing.SystemColors.Window
        Appearance45.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cboButtonQty.DisplayLayout.Appearance = Appearance45
        Me.cboButtonQty.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cboButtonQty.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance37.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance37.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance37.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance37.BorderColor = System.Drawing.SystemColors.Window
        Me.cboButtonQty.DisplayLayout.GroupByBox.Appearance = Appearance37
        Appearance33.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboButtonQty.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance33
        Me.cboButtonQty.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance34.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance34.BackColor2 = System.Drawing.SystemColors.Control
        Appearance34.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance34.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboButtonQty.DisplayLayout.GroupByBox.PromptAppearance = Appearance34
        Me.cboButtonQty.DisplayLayout.MaxColScrollRegions = 1
        Me.cboButtonQty.DisplayLayout.MaxRowScrollRegions = 1
        Appearance35.BackColor = System.Drawing.SystemColors.Window
        Appearance35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboButtonQty.DisplayLayout.Override.ActiveCellAppearance = Appearance35
        Appearance36.BackColor = System.Drawing.SystemColors.Highlight
        Appearance36.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cboButtonQty.DisplayLayout.Override.ActiveRowAppearance = Appearance36
        Me.cboButtonQty.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cboButtonQty.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance38.BackColor = System.Drawing.SystemColors.Window
        Me.cboButtonQty.DisplayLayout.Override.CardAreaAppearance = Appearance38
        Appearance39.BorderColor = System.Drawing.Color.Silver
        Appearance39.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cboButtonQty.DisplayLayout.Override.CellAppearance = Appearance39
        Me.cboButtonQty.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cboButtonQty.DisplayLayout.Override.CellPadding = 0
        Appearance40.BackColor = System.Drawing.SystemColors.Control
        Appearance40.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance40.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance40.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance40.BorderColor = System.Drawing.SystemColors.Window
        Me.cboButtonQty.DisplayLayout.Override.GroupByRowAppearance = Appearance40
        Appearance41.TextHAlignAsString = "Left"
        Me.cboButtonQty.DisplayLayout.Override.HeaderAppearance = Appearance41
        Me.cboButtonQty.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cboButtonQty.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance42.BackColor = System.Drawing.SystemColors.Window
        Appearance42.BorderColor = System.Drawing.Color.Silver
        Me.cboButtonQty.DisplayLayout.Override.RowAppearance = Appearance42
        Me.cboButtonQty.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance43.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cboButtonQty.DisplayLayout.Override.TemplateAddRowAppearance = Appearance43
        Me.cboButtonQty.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cboButtonQty.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cboButtonQty.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cboButtonQty.Location = New System.Drawing.Point(205, 23)
        Me.cboButtonQty.Name = "cboButtonQty"
        Me.cboButtonQty.Size = New System.Drawing.Size(129, 22)
        Me.cboButtonQty.TabIndex = 3
        Me.cboButtonQty.Text = "Button Qty"
        '
        'chkContinuous
        '
        Me.chkContinuous.AutoSize = True
        Me.chkContinuous.Location = New System.Drawing.Point(343, 50)
        Me.chkContinuous.Name = "chkContinuous"
        Me.chkContinuous.Size = New System.Drawing.Size(126, 17)
        Me.chkContinuous.TabIndex = 7
        Me.chkContinuous.Text = "Number Continuously" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkContinuous.UseVisualStyleBackColor = True
        '
        'txtBeginningNumber
        '
        Me.txtBeginningNumber.Location = New System.Drawing.Point(203, 47)
        Me.txtBeginningNumber.Name = "txtBeginningNumber"
        Me.txtBeginningNumber.Size = New System.Drawing.Size(28, 20)
        Me.txtBeginningNumber.TabIndex = 5
        '
        'lblBeginningNumber
        '
        Me.lblBeginningNumber.AutoSize = True
        Me.lblBeginningNumber.Location = New System.Drawing.Point(237, 49)
        Me.lblBeginningNumber.Name = "lblBeginningNumber"
        Me.lblBeginningNumber.Size = New System.Drawing.Size(94, 13)
        Me.lblBeginningNumber.TabIndex = 6
        Me.lblBeginningNumber.Text = "Beginning Number"
        '
        'amcSetTypeBySwitchType
        '
        Me.amcSetTypeBySwitchType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.amcSetTypeBySwitchType.BackColor = System.Drawing.Color.Silver
        Me.amcSetTypeBySwitchType.BannerImage = Nothing
        Me.amcSetTypeBySwitchType.BannerLabelText = Nothing
        Me.amcSetTypeBySwitchType.BannerVisible = False
        Me.amcSetTypeBySwitchType.Caption = Nothing
        Me.amcSetTypeBySwitchType.DefaultCustomDisplayDataset = Nothing
        Me.amcSetTypeBySwitchType.DontRetrieveDropDown = Nothing
        Me.amcSetTypeBySwitchType.IsValidateParticularFields = False
        Me.amcSetTypeBySwitchType.Location = New System.Drawing.Point(0, 406)
        Me.amcSetTypeBySwitchType.LstLimitFieldVisibility = Nothing
        Me.amcSetTypeBySwitchType.MetaEditManager = Nothing
        Me.amcSetTypeBySwitchType.ModelState = Nothing
        Me.amcSetTypeBySwitchType.Name = "amcSetTypeBySwitchType"
        Me.amcSetTypeBySwitchType.ShowBannerCaption = False
        Me.amcSetTypeBySwitchType.ShowCaption = True
        Me.amcSetTypeBySwitchType.ShowCardView = True
        Me.amcSetTypeBySwitchType.ShowImageSelectorOnByteField = True
        Me.amcSetTypeBySwitchType.Size = New System.Drawing.Size(545, 118)
        Me.amcSetTypeBySwitchType.SkipLoadIndicator = False
        Me.amcSetTypeBySwitchType.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSetTypeBySwitchType.TabIndex = 9
        '
        'grdSwitch
        '
        Me.grdSwitch.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSwitch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSwitch.GroupByCaption = "Custom Summary - Add columns by dragging into the group by fields at the top.  Rem" & _
            "ove columns by double-clicking."
        Me.grdSwitch.Location = New System.Drawing.Point(0, 73)
        Me.grdSwitch.Name = "grdSwitch"
        Me.grdSwitch.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdSwitch.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdSwitch.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSwitch.Size = New System.Drawing.Size(545, 327)
        Me.grdSwitch.SkipLoadIndicator = False
        Me.grdSwitch.TabIndex = 8
        Me.grdSwitch.UseGroupByForColumnAssociation = False
        '
        'ctlSetTypeSwitchAssignment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.amcSetTypeBySwitchType)
        Me.Controls.Add(Me.lblBeginningNumber)
        Me.Controls.Add(Me.txtBeginningNumber)
        Me.Controls.Add(Me.chkContinuous)
        Me.Controls.Add(Me.cboButtonQty)
        Me.Controls.Add(Me.grdSwitch)
        Me.Controls.Add(Me.cboButtonType)
        Me.Controls.Add(Me.btnCreateBtnAssignments)
        Me.Controls.Add(Me.lblButtonQty)
        Me.Controls.Add(Me.lblButtonType)
        Me.Name = "ctlSetTypeSwitchAssignment"
        Me.Size = New System.Drawing.Size(545, 524)
        CType(Me.cboButtonType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboButtonQty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblButtonType As System.Windows.Forms.Label
    Friend WithEvents lblButtonQty As System.Windows.Forms.Label
    Friend WithEvents btnCreateBtnAssignments As System.Windows.Forms.Button
    Friend WithEvents cboButtonType As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents grdSwitch As GridControl
    Friend WithEvents cboButtonQty As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents chkContinuous As System.Windows.Forms.CheckBox
    Friend WithEvents txtBeginningNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblBeginningNumber As System.Windows.Forms.Label
    Friend WithEvents amcSetTypeBySwitchType As CAIRS.AddModifyDisplayControl
End Class
