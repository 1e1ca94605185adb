<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSwitchProgress
    Inherits System.Windows.Forms.Form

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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.uGridProgress = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.btnCancel = New System.Windows.Forms.Button
        Me.upBar = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar
        CType(Me.uGridProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uGridProgress
        '
        Me.uGridProgress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance1.BackColor = System.Drawing.Color.White
        Appearance1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer))
        Appearance1.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.uGridProgress.DisplayLayout.Appearance = Appearance1
        Me.uGridProgress.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.uGridProgress.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.uGridProgress.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.uGridProgress.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance6.ForeColor = System.Drawing.Color.White
        Me.uGridProgress.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance6
        Me.uGridProgress.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.uGridProgress.DisplayLayout.GroupByBox.Hidden = True
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.uGridProgress.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.uGridProgress.DisplayLayout.InterBandSpacing = 3
        Me.uGridProgress.DisplayLayout.MaxColScrollRegions = 1
        Me.uGridProgress.DisplayLayout.MaxRowScrollRegions = 1
        Appearance21.BackColor = System.Drawing.SystemColors.Window
        Appearance21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.uGridProgress.DisplayLayout.Override.ActiveCellAppearance = Appearance21
        Appearance34.BackColor = System.Drawing.SystemColors.Highlight
        Appearance34.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.uGridProgress.DisplayLayout.Override.ActiveRowAppearance = Appearance34
        Me.uGridProgress.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.uGridProgress.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Free
        Me.uGridProgress.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        Me.uGridProgress.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        Me.uGridProgress.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Solid
        Me.uGridProgress.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance10.BackColor = System.Drawing.Color.Transparent
        Me.uGridProgress.DisplayLayout.Override.CardAreaAppearance = Appearance10
        Appearance3.BorderColor = System.Drawing.Color.Silver
        Appearance3.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.uGridProgress.DisplayLayout.Override.CellAppearance = Appearance3
        Me.uGridProgress.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.uGridProgress.DisplayLayout.Override.CellPadding = 0
        Me.uGridProgress.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        Appearance18.BackColor = System.Drawing.Color.White
        Appearance18.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance18.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance18.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Appearance18.ForeColor = System.Drawing.Color.Gray
        Me.uGridProgress.DisplayLayout.Override.GroupByRowAppearance = Appearance18
        Me.uGridProgress.DisplayLayout.Override.GroupByRowExpansionStyle = CType(2, Infragistics.Win.UltraWinGrid.GroupByRowExpansionStyle)
        Me.uGridProgress.DisplayLayout.Override.GroupByRowPadding = 2
        Me.uGridProgress.DisplayLayout.Override.GroupByRowSpacingAfter = 0
        Me.uGridProgress.DisplayLayout.Override.GroupByRowSpacingBefore = 10
        Appearance15.BackColor = System.Drawing.Color.White
        Appearance15.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer))
        Appearance15.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance15.FontData.BoldAsString = "False"
        Appearance15.FontData.Name = "Arial"
        Appearance15.FontData.SizeInPoints = 8.0!
        Appearance15.ForeColor = System.Drawing.Color.Black
        Appearance15.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.uGridProgress.DisplayLayout.Override.HeaderAppearance = Appearance15
        Me.uGridProgress.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.uGridProgress.DisplayLayout.Override.HeaderPlacement = Infragistics.Win.UltraWinGrid.HeaderPlacement.FixedOnTop
        Me.uGridProgress.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance22.BackColor = System.Drawing.SystemColors.Window
        Appearance22.BorderColor = System.Drawing.Color.Silver
        Me.uGridProgress.DisplayLayout.Override.RowAppearance = Appearance22
        Appearance43.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance43.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(145, Byte), Integer))
        Appearance43.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Me.uGridProgress.DisplayLayout.Override.RowSelectorAppearance = Appearance43
        Me.uGridProgress.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        Me.uGridProgress.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.Fixed
        Appearance19.BackColor = System.Drawing.SystemColors.Highlight
        Appearance19.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance19.ForeColor = System.Drawing.Color.White
        Me.uGridProgress.DisplayLayout.Override.SelectedRowAppearance = Appearance19
        Me.uGridProgress.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.uGridProgress.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.uGridProgress.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.uGridProgress.DisplayLayout.Override.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.BottomFixed
        Appearance16.BackColor = System.Drawing.SystemColors.ControlLight
        Me.uGridProgress.DisplayLayout.Override.TemplateAddRowAppearance = Appearance16
        Me.uGridProgress.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.uGridProgress.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        Me.uGridProgress.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.uGridProgress.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.uGridProgress.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.uGridProgress.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.uGridProgress.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.uGridProgress.Location = New System.Drawing.Point(12, 12)
        Me.uGridProgress.Name = "uGridProgress"
        Me.uGridProgress.Size = New System.Drawing.Size(753, 286)
        Me.uGridProgress.TabIndex = 0
        Me.uGridProgress.Text = "UltraGrid1"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(690, 336)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'upBar
        '
        Me.upBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upBar.Location = New System.Drawing.Point(12, 304)
        Me.upBar.Name = "upBar"
        Me.upBar.Size = New System.Drawing.Size(753, 23)
        Me.upBar.Style = Infragistics.Win.UltraWinProgressBar.ProgressBarStyle.Continuous
        Me.upBar.TabIndex = 4
        Me.upBar.Text = "[Formatted]"
        '
        'FrmSwitchProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(777, 365)
        Me.Controls.Add(Me.upBar)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.uGridProgress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FrmSwitchProgress"
        Me.Text = "Switch Request Progress"
        CType(Me.uGridProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uGridProgress As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents upBar As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
End Class
