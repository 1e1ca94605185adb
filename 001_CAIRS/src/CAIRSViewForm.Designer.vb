<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CAIRSViewForm
    Inherits CAIRSDetailsFormBase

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
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.GridSearchControl1 = New GridSearchControl
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.UniqueUltraGrid1 = New UniqueUltraGrid(Me.components)
        CType(Me.UniqueUltraGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.BackColor = System.Drawing.SystemColors.Control
        Me.GridSearchControl1.BannerImage = Nothing
        Me.GridSearchControl1.BannerLabelText = Nothing
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.CustomLinkText = "Next"
        Me.GridSearchControl1.CustomLinkVisible = False
        Me.GridSearchControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.Size = New System.Drawing.Size(573, 33)
        Me.GridSearchControl1.TabIndex = 0
        Me.GridSearchControl1.TableSearchResults = Nothing
        Me.GridSearchControl1.TableToSearch = Nothing
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 33)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(573, 3)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'UniqueUltraGrid1
        '
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.UniqueUltraGrid1.DisplayLayout.Appearance = Appearance1
        Me.UniqueUltraGrid1.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
        Me.UniqueUltraGrid1.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.UniqueUltraGrid1.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.UniqueUltraGrid1.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.UniqueUltraGrid1.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance3
        Me.UniqueUltraGrid1.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.UniqueUltraGrid1.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.UniqueUltraGrid1.DisplayLayout.MaxColScrollRegions = 1
        Me.UniqueUltraGrid1.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UniqueUltraGrid1.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.SystemColors.Highlight
        Appearance6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.UniqueUltraGrid1.DisplayLayout.Override.ActiveRowAppearance = Appearance6
        Me.UniqueUltraGrid1.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.UniqueUltraGrid1.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Me.UniqueUltraGrid1.DisplayLayout.Override.CardAreaAppearance = Appearance7
        Appearance8.BorderColor = System.Drawing.Color.Silver
        Appearance8.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.UniqueUltraGrid1.DisplayLayout.Override.CellAppearance = Appearance8
        Me.UniqueUltraGrid1.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.UniqueUltraGrid1.DisplayLayout.Override.CellPadding = 0
        Appearance9.BackColor = System.Drawing.Color.White
        Appearance9.BorderColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance9.ForeColor = System.Drawing.Color.Black
        Me.UniqueUltraGrid1.DisplayLayout.Override.EditCellAppearance = Appearance9
        Appearance10.BackColor = System.Drawing.SystemColors.Control
        Appearance10.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance10.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance10.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance10.BorderColor = System.Drawing.SystemColors.Window
        Me.UniqueUltraGrid1.DisplayLayout.Override.GroupByRowAppearance = Appearance10
        Appearance11.TextHAlignAsString = "Left"
        Me.UniqueUltraGrid1.DisplayLayout.Override.HeaderAppearance = Appearance11
        Me.UniqueUltraGrid1.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.UniqueUltraGrid1.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance12.BackColor = System.Drawing.SystemColors.Window
        Appearance12.BorderColor = System.Drawing.Color.Silver
        Me.UniqueUltraGrid1.DisplayLayout.Override.RowAppearance = Appearance12
        Appearance13.BackColor = System.Drawing.Color.White
        Appearance13.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(244, Byte), Integer))
        Appearance13.BackGradientStyle = CType(22, Infragistics.Win.GradientStyle)
        Me.UniqueUltraGrid1.DisplayLayout.Override.RowSelectorAppearance = Appearance13
        Me.UniqueUltraGrid1.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.UniqueUltraGrid1.DisplayLayout.Override.RowSelectorStyle = Infragistics.Win.HeaderStyle.XPThemed
        Appearance14.BackColor = System.Drawing.SystemColors.ControlLight
        Me.UniqueUltraGrid1.DisplayLayout.Override.TemplateAddRowAppearance = Appearance14
        Me.UniqueUltraGrid1.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.UniqueUltraGrid1.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.UniqueUltraGrid1.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.UniqueUltraGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UniqueUltraGrid1.Location = New System.Drawing.Point(0, 36)
        Me.UniqueUltraGrid1.Name = "UniqueUltraGrid1"
        Me.UniqueUltraGrid1.Size = New System.Drawing.Size(573, 421)
        Me.UniqueUltraGrid1.TabIndex = 2
        Me.UniqueUltraGrid1.Text = "UniqueUltraGrid1"
        '
        'CAIRSViewForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(573, 457)
        Me.Controls.Add(Me.UniqueUltraGrid1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.GridSearchControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "CAIRSViewForm"
        Me.Text = "CAIRSViewForm"
        CType(Me.UniqueUltraGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridSearchControl1 As CAIRS.GridSearchControl
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents UniqueUltraGrid1 As UniqueUltraGrid
End Class
