<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BilledAssignmentCustomerCodeManagementControl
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.grpCallAccountHistory = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdAccounting = New CAIRS.GridControl()
        Me.grpCallSelectNumber = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cboItemSelected = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.lblSelectItem = New Infragistics.Win.Misc.UltraLabel()
        Me.chkShowHistoricalData = New System.Windows.Forms.CheckBox()
        CType(Me.grpCallAccountHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCallAccountHistory.SuspendLayout()
        CType(Me.grpCallSelectNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCallSelectNumber.SuspendLayout()
        CType(Me.cboItemSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpCallAccountHistory
        '
        Me.grpCallAccountHistory.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2007GroupBoxCaptionArea
        Me.grpCallAccountHistory.Controls.Add(Me.grdAccounting)
        Me.grpCallAccountHistory.Controls.Add(Me.grpCallSelectNumber)
        Me.grpCallAccountHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCallAccountHistory.Location = New System.Drawing.Point(0, 0)
        Me.grpCallAccountHistory.Name = "grpCallAccountHistory"
        Me.grpCallAccountHistory.Size = New System.Drawing.Size(782, 340)
        Me.grpCallAccountHistory.TabIndex = 30
        Me.grpCallAccountHistory.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdAccounting
        '
        Me.grdAccounting.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAccounting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAccounting.Location = New System.Drawing.Point(2, 33)
        Me.grdAccounting.ManageKeyboardBehavior = True
        Me.grdAccounting.Name = "grdAccounting"
        Me.grdAccounting.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdAccounting.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdAccounting.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAccounting.Size = New System.Drawing.Size(778, 305)
        Me.grdAccounting.TabIndex = 22
        '
        'grpCallSelectNumber
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Me.grpCallSelectNumber.Appearance = Appearance1
        Me.grpCallSelectNumber.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.GroupBoxCompleteSpecial
        Me.grpCallSelectNumber.Controls.Add(Me.chkShowHistoricalData)
        Me.grpCallSelectNumber.Controls.Add(Me.cboItemSelected)
        Me.grpCallSelectNumber.Controls.Add(Me.lblSelectItem)
        Me.grpCallSelectNumber.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpCallSelectNumber.Location = New System.Drawing.Point(2, 3)
        Me.grpCallSelectNumber.Name = "grpCallSelectNumber"
        Me.grpCallSelectNumber.Size = New System.Drawing.Size(778, 30)
        Me.grpCallSelectNumber.TabIndex = 23
        '
        'cboItemSelected
        '
        Me.cboItemSelected.CheckedListSettings.CheckStateMember = ""
        Appearance2.BackColor = System.Drawing.SystemColors.Window
        Appearance2.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cboItemSelected.DisplayLayout.Appearance = Appearance2
        Me.cboItemSelected.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cboItemSelected.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance3.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance3.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance3.BorderColor = System.Drawing.SystemColors.Window
        Me.cboItemSelected.DisplayLayout.GroupByBox.Appearance = Appearance3
        Appearance5.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboItemSelected.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance5
        Me.cboItemSelected.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance6.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance6.BackColor2 = System.Drawing.SystemColors.Control
        Appearance6.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance6.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboItemSelected.DisplayLayout.GroupByBox.PromptAppearance = Appearance6
        Me.cboItemSelected.DisplayLayout.MaxColScrollRegions = 1
        Me.cboItemSelected.DisplayLayout.MaxRowScrollRegions = 1
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Appearance7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboItemSelected.DisplayLayout.Override.ActiveCellAppearance = Appearance7
        Appearance8.BackColor = System.Drawing.SystemColors.Highlight
        Appearance8.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cboItemSelected.DisplayLayout.Override.ActiveRowAppearance = Appearance8
        Me.cboItemSelected.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cboItemSelected.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance9.BackColor = System.Drawing.SystemColors.Window
        Me.cboItemSelected.DisplayLayout.Override.CardAreaAppearance = Appearance9
        Appearance11.BorderColor = System.Drawing.Color.Silver
        Appearance11.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cboItemSelected.DisplayLayout.Override.CellAppearance = Appearance11
        Me.cboItemSelected.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cboItemSelected.DisplayLayout.Override.CellPadding = 0
        Appearance12.BackColor = System.Drawing.SystemColors.Control
        Appearance12.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance12.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance12.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance12.BorderColor = System.Drawing.SystemColors.Window
        Me.cboItemSelected.DisplayLayout.Override.GroupByRowAppearance = Appearance12
        Appearance13.TextHAlignAsString = "Left"
        Me.cboItemSelected.DisplayLayout.Override.HeaderAppearance = Appearance13
        Me.cboItemSelected.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cboItemSelected.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance14.BackColor = System.Drawing.SystemColors.Window
        Appearance14.BorderColor = System.Drawing.Color.Silver
        Me.cboItemSelected.DisplayLayout.Override.RowAppearance = Appearance14
        Me.cboItemSelected.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance16.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cboItemSelected.DisplayLayout.Override.TemplateAddRowAppearance = Appearance16
        Me.cboItemSelected.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cboItemSelected.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cboItemSelected.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cboItemSelected.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cboItemSelected.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cboItemSelected.Location = New System.Drawing.Point(129, 3)
        Me.cboItemSelected.Name = "cboItemSelected"
        Me.cboItemSelected.Size = New System.Drawing.Size(217, 22)
        Me.cboItemSelected.TabIndex = 1
        '
        'lblSelectItem
        '
        Me.lblSelectItem.Location = New System.Drawing.Point(4, 7)
        Me.lblSelectItem.Name = "lblSelectItem"
        Me.lblSelectItem.Size = New System.Drawing.Size(119, 14)
        Me.lblSelectItem.TabIndex = 0
        Me.lblSelectItem.Text = "Item &Number or Name:"
        '
        'chkShowHistoricalData
        '
        Me.chkShowHistoricalData.AutoSize = True
        Me.chkShowHistoricalData.Location = New System.Drawing.Point(354, 6)
        Me.chkShowHistoricalData.Name = "chkShowHistoricalData"
        Me.chkShowHistoricalData.Size = New System.Drawing.Size(125, 17)
        Me.chkShowHistoricalData.TabIndex = 2
        Me.chkShowHistoricalData.Text = "Show &Historical Data"
        Me.chkShowHistoricalData.UseVisualStyleBackColor = True
        '
        'BilledAssignmentCustomerCodeManagementControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpCallAccountHistory)
        Me.Name = "BilledAssignmentCustomerCodeManagementControl"
        Me.Size = New System.Drawing.Size(782, 340)
        CType(Me.grpCallAccountHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCallAccountHistory.ResumeLayout(False)
        CType(Me.grpCallSelectNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCallSelectNumber.ResumeLayout(False)
        Me.grpCallSelectNumber.PerformLayout()
        CType(Me.cboItemSelected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpCallAccountHistory As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdAccounting As GridControl
    Friend WithEvents grpCallSelectNumber As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cboItemSelected As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblSelectItem As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkShowHistoricalData As CheckBox
End Class
