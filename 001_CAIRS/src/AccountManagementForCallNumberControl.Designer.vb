<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountManagementForCallNumberControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If disposing AndAlso m_manageGrid IsNot Nothing Then m_manageGrid.Dispose()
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
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.grpCallAccountHistory = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdCallNumberAccountHistory = New CAIRS.GridControl
        Me.grpCallSelectNumber = New Infragistics.Win.Misc.UltraGroupBox
        Me.chkIncludeInactiveAccounts = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chkDefaultFromPrimaryNumber = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.cboCallNumberSelected = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblSelectCallNumber = New Infragistics.Win.Misc.UltraLabel
        CType(Me.grpCallAccountHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCallAccountHistory.SuspendLayout()
        CType(Me.grpCallSelectNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCallSelectNumber.SuspendLayout()
        CType(Me.cboCallNumberSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpCallAccountHistory
        '
        Me.grpCallAccountHistory.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.HeaderLine
        Me.grpCallAccountHistory.Controls.Add(Me.grdCallNumberAccountHistory)
        Me.grpCallAccountHistory.Controls.Add(Me.grpCallSelectNumber)
        Me.grpCallAccountHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCallAccountHistory.Location = New System.Drawing.Point(0, 0)
        Me.grpCallAccountHistory.Name = "grpCallAccountHistory"
        Me.grpCallAccountHistory.Size = New System.Drawing.Size(522, 346)
        Me.grpCallAccountHistory.TabIndex = 29
        Me.grpCallAccountHistory.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'grdCallNumberAccountHistory
        '
        Me.grdCallNumberAccountHistory.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        Me.grdCallNumberAccountHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCallNumberAccountHistory.Location = New System.Drawing.Point(2, 33)
        Me.grdCallNumberAccountHistory.ManageKeyboardBehavior = True
        Me.grdCallNumberAccountHistory.Name = "grdCallNumberAccountHistory"
        Me.grdCallNumberAccountHistory.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdCallNumberAccountHistory.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdCallNumberAccountHistory.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.False
        Me.grdCallNumberAccountHistory.Size = New System.Drawing.Size(518, 311)
        Me.grdCallNumberAccountHistory.TabIndex = 22
        '
        'grpCallSelectNumber
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Me.grpCallSelectNumber.Appearance = Appearance1
        Me.grpCallSelectNumber.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.HeaderOnly
        Me.grpCallSelectNumber.Controls.Add(Me.chkIncludeInactiveAccounts)
        Me.grpCallSelectNumber.Controls.Add(Me.chkDefaultFromPrimaryNumber)
        Me.grpCallSelectNumber.Controls.Add(Me.cboCallNumberSelected)
        Me.grpCallSelectNumber.Controls.Add(Me.lblSelectCallNumber)
        Me.grpCallSelectNumber.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpCallSelectNumber.Location = New System.Drawing.Point(2, 3)
        Me.grpCallSelectNumber.Name = "grpCallSelectNumber"
        Me.grpCallSelectNumber.Size = New System.Drawing.Size(518, 30)
        Me.grpCallSelectNumber.TabIndex = 23
        '
        'chkIncludeInactiveAccounts
        '
        Me.chkIncludeInactiveAccounts.Location = New System.Drawing.Point(382, 4)
        Me.chkIncludeInactiveAccounts.Name = "chkIncludeInactiveAccounts"
        Me.chkIncludeInactiveAccounts.Size = New System.Drawing.Size(173, 23)
        Me.chkIncludeInactiveAccounts.TabIndex = 4
        Me.chkIncludeInactiveAccounts.Text = "Include Inactive Accounts"
        '
        'chkDefaultFromPrimaryNumber
        '
        Me.chkDefaultFromPrimaryNumber.Location = New System.Drawing.Point(198, 4)
        Me.chkDefaultFromPrimaryNumber.Name = "chkDefaultFromPrimaryNumber"
        Me.chkDefaultFromPrimaryNumber.Size = New System.Drawing.Size(180, 23)
        Me.chkDefaultFromPrimaryNumber.TabIndex = 2
        Me.chkDefaultFromPrimaryNumber.Text = "Default from Primary Number"
        '
        'cboCallNumberSelected
        '
        Me.cboCallNumberSelected.CheckedListSettings.CheckStateMember = ""
        Appearance8.BackColor = System.Drawing.SystemColors.Window
        Appearance8.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cboCallNumberSelected.DisplayLayout.Appearance = Appearance8
        Me.cboCallNumberSelected.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cboCallNumberSelected.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.cboCallNumberSelected.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboCallNumberSelected.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance3
        Me.cboCallNumberSelected.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboCallNumberSelected.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.cboCallNumberSelected.DisplayLayout.MaxColScrollRegions = 1
        Me.cboCallNumberSelected.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCallNumberSelected.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.SystemColors.Highlight
        Appearance6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cboCallNumberSelected.DisplayLayout.Override.ActiveRowAppearance = Appearance6
        Me.cboCallNumberSelected.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cboCallNumberSelected.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance12.BackColor = System.Drawing.SystemColors.Window
        Me.cboCallNumberSelected.DisplayLayout.Override.CardAreaAppearance = Appearance12
        Appearance18.BorderColor = System.Drawing.Color.Silver
        Appearance18.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cboCallNumberSelected.DisplayLayout.Override.CellAppearance = Appearance18
        Me.cboCallNumberSelected.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cboCallNumberSelected.DisplayLayout.Override.CellPadding = 0
        Appearance14.BackColor = System.Drawing.SystemColors.Control
        Appearance14.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance14.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance14.BorderColor = System.Drawing.SystemColors.Window
        Me.cboCallNumberSelected.DisplayLayout.Override.GroupByRowAppearance = Appearance14
        Appearance16.TextHAlignAsString = "Left"
        Me.cboCallNumberSelected.DisplayLayout.Override.HeaderAppearance = Appearance16
        Me.cboCallNumberSelected.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cboCallNumberSelected.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance20.BackColor = System.Drawing.SystemColors.Window
        Appearance20.BorderColor = System.Drawing.Color.Silver
        Me.cboCallNumberSelected.DisplayLayout.Override.RowAppearance = Appearance20
        Me.cboCallNumberSelected.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        Appearance15.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cboCallNumberSelected.DisplayLayout.Override.TemplateAddRowAppearance = Appearance15
        Me.cboCallNumberSelected.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cboCallNumberSelected.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cboCallNumberSelected.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cboCallNumberSelected.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cboCallNumberSelected.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboCallNumberSelected.Location = New System.Drawing.Point(66, 3)
        Me.cboCallNumberSelected.Name = "cboCallNumberSelected"
        Me.cboCallNumberSelected.Size = New System.Drawing.Size(126, 25)
        Me.cboCallNumberSelected.TabIndex = 1
        '
        'lblSelectCallNumber
        '
        Me.lblSelectCallNumber.Location = New System.Drawing.Point(4, 7)
        Me.lblSelectCallNumber.Name = "lblSelectCallNumber"
        Me.lblSelectCallNumber.Size = New System.Drawing.Size(56, 14)
        Me.lblSelectCallNumber.TabIndex = 0
        Me.lblSelectCallNumber.Text = "Number:"
        '
        'AccountManagementForCallNumberControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpCallAccountHistory)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "AccountManagementForCallNumberControl"
        Me.Size = New System.Drawing.Size(522, 346)
        CType(Me.grpCallAccountHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCallAccountHistory.ResumeLayout(False)
        CType(Me.grpCallSelectNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCallSelectNumber.ResumeLayout(False)
        Me.grpCallSelectNumber.PerformLayout()
        CType(Me.cboCallNumberSelected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpCallAccountHistory As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdCallNumberAccountHistory As CAIRS.GridControl
    Friend WithEvents grpCallSelectNumber As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cboCallNumberSelected As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblSelectCallNumber As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkDefaultFromPrimaryNumber As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkIncludeInactiveAccounts As Infragistics.Win.UltraWinEditors.UltraCheckEditor

End Class
