Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolTip

Namespace UICore.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DropdownSearch
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            ' Fix memory leak
            If disposing Then
                DoDispose()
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
        Dim EditorButton1 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolTipInfo1 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Enter text to search all dropdown columns.  Keyboard shortcuts are as follows.  'Ctrl-F" & _
                    "' to set focus, 'Down arrow' to get to results grid from the search text box, '" & _
                    "Enter' to close the dropdown.", Infragistics.Win.ToolTipImage.Default, "Search", Infragistics.Win.DefaultableBoolean.[Default])
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.grpSearch = New Infragistics.Win.Misc.UltraGroupBox
        Me.txtFind = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.grdPickList = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.toolTipManager = New Infragistics.Win.UltraWinToolTip.UltraToolTipManager(Me.components)
        Me.loadIndicator = New RotatingCircle
        CType(Me.grpSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSearch.SuspendLayout()
        CType(Me.txtFind, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPickList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpSearch
        '
        Me.grpSearch.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.GroupBox
        Me.grpSearch.Controls.Add(Me.txtFind)
        Me.grpSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpSearch.Location = New System.Drawing.Point(0, 0)
        Me.grpSearch.Name = "grpSearch"
        Me.grpSearch.Size = New System.Drawing.Size(559, 33)
        Me.grpSearch.TabIndex = 1
        Me.grpSearch.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'txtFind
        '
        Me.txtFind.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.txtFind.Appearance = Appearance1
        Appearance5.Image = My.Resources.SearchImage.Delete_16
        Appearance5.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance5.ImageVAlign = Infragistics.Win.VAlign.Middle
        EditorButton1.Appearance = Appearance5
        EditorButton1.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Toolbox
        Me.txtFind.ButtonsRight.Add(EditorButton1)
        Me.txtFind.Location = New System.Drawing.Point(307, 7)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(247, 21)
        Me.txtFind.TabIndex = 0
        UltraToolTipInfo1.ToolTipText = "Enter text to search all dropdown columns.  Keyboard shortcuts are as follows.  " & _
            "'Ctrl-F' to set focus, 'Down arrow' to get to results grid from the search text " & _
            "box, 'Enter' to close the dropdown."
        UltraToolTipInfo1.ToolTipTextStyle = Infragistics.Win.ToolTipTextStyle.OfficeFooter
        UltraToolTipInfo1.ToolTipTitle = "Search"
        Me.toolTipManager.SetUltraToolTip(Me.txtFind, UltraToolTipInfo1)
        '
        'grdPickList
        '
        Appearance8.BackColor = System.Drawing.SystemColors.Window
        Appearance8.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdPickList.DisplayLayout.Appearance = Appearance8
        Me.grdPickList.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
        Me.grdPickList.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance6.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance6.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance6.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance6.BorderColor = System.Drawing.SystemColors.Window
        Me.grdPickList.DisplayLayout.GroupByBox.Appearance = Appearance6
        Appearance13.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdPickList.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance13
        Me.grdPickList.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance7.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance7.BackColor2 = System.Drawing.SystemColors.Control
        Appearance7.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance7.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdPickList.DisplayLayout.GroupByBox.PromptAppearance = Appearance7
        Me.grdPickList.DisplayLayout.MaxColScrollRegions = 1
        Me.grdPickList.DisplayLayout.MaxRowScrollRegions = 1
        Appearance2.BackColor = System.Drawing.SystemColors.Window
        Appearance2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPickList.DisplayLayout.Override.ActiveCellAppearance = Appearance2
        Appearance3.BackColor = System.Drawing.SystemColors.Highlight
        Appearance3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdPickList.DisplayLayout.Override.ActiveRowAppearance = Appearance3
        Me.grdPickList.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdPickList.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPickList.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdPickList.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdPickList.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance9.BackColor = System.Drawing.SystemColors.Window
        Me.grdPickList.DisplayLayout.Override.CardAreaAppearance = Appearance9
        Appearance10.BorderColor = System.Drawing.Color.Silver
        Appearance10.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdPickList.DisplayLayout.Override.CellAppearance = Appearance10
        Me.grdPickList.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.grdPickList.DisplayLayout.Override.CellPadding = 0
        Appearance11.BackColor = System.Drawing.SystemColors.Control
        Appearance11.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance11.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance11.BorderColor = System.Drawing.SystemColors.Window
        Me.grdPickList.DisplayLayout.Override.GroupByRowAppearance = Appearance11
        Appearance12.TextHAlignAsString = "Left"
        Me.grdPickList.DisplayLayout.Override.HeaderAppearance = Appearance12
        Me.grdPickList.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdPickList.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance4.BackColor = System.Drawing.SystemColors.Window
        Appearance4.BorderColor = System.Drawing.Color.Silver
        Me.grdPickList.DisplayLayout.Override.RowAppearance = Appearance4
        Me.grdPickList.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdPickList.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdPickList.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdPickList.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Appearance14.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdPickList.DisplayLayout.Override.TemplateAddRowAppearance = Appearance14
        Me.grdPickList.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdPickList.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdPickList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPickList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPickList.Location = New System.Drawing.Point(0, 33)
        Me.grdPickList.Name = "grdPickList"
        Me.grdPickList.Size = New System.Drawing.Size(559, 247)
        Me.grdPickList.TabIndex = 2
        Me.grdPickList.Text = "UltraGrid1"
        '
        'toolTipManager
        '
        Me.toolTipManager.ContainingControl = Me
        '
        'loadIndicator
        '
        Me.loadIndicator.Active = False
        Me.loadIndicator.BackColor = System.Drawing.Color.Transparent
        Me.loadIndicator.Color = System.Drawing.SystemColors.HotTrack
        Me.loadIndicator.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.loadIndicator.InnerCircleRadius = 8
        Me.loadIndicator.Location = New System.Drawing.Point(255, 140)
        Me.loadIndicator.Name = "loadIndicator"
        Me.loadIndicator.NumberSpoke = 12
        Me.loadIndicator.OuterCircleRadius = 15
        Me.loadIndicator.RotationSpeed = 80
        Me.loadIndicator.Size = New System.Drawing.Size(49, 34)
        Me.loadIndicator.SpokeThickness = 2
        Me.loadIndicator.StylePreset = RotatingCircle.StylePresets.IE7
        Me.loadIndicator.TabIndex = 1
        Me.loadIndicator.Text = "loading"
        Me.loadIndicator.Visible = False
        '
        'DropdownSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.loadIndicator)
        Me.Controls.Add(Me.grdPickList)
        Me.Controls.Add(Me.grpSearch)
        Me.Name = "DropdownSearch"
        Me.Size = New System.Drawing.Size(559, 280)
        CType(Me.grpSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSearch.ResumeLayout(False)
        Me.grpSearch.PerformLayout()
        CType(Me.txtFind, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPickList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpSearch As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents txtFind As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents grdPickList As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents toolTipManager As Infragistics.Win.UltraWinToolTip.UltraToolTipManager
    Friend WithEvents loadIndicator As RotatingCircle

End Class
End Namespace
