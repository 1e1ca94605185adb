Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Drawing

Partial Class GridSearchControl
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.pnlBasic = New Infragistics.Win.Misc.UltraGroupBox()
        Me.KeyboardShortcutHint = New Infragistics.Win.Misc.UltraLabel()
        Me.llkLastSearch = New System.Windows.Forms.LinkLabel()
        Me.llkViewAll = New System.Windows.Forms.LinkLabel()
        Me.CustomLink = New System.Windows.Forms.LinkLabel()
        Me.picSearch = New Infragistics.Win.Misc.UltraLabel()
        Me.PicCloseAdvanced = New Infragistics.Win.Misc.UltraLabel()
        Me.txtSearchText = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.loadIndicator = New Unique.CAIRS.UI.RotatingCircle()
        Me.PicOpenAdvanced = New Infragistics.Win.Misc.UltraLabel()
        Me.BannerLabel = New Infragistics.Win.Misc.UltraLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BandToSearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrimaryBandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecentSearchesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MySavedSearchesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MyRecentSearchesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OtherSavedSearchesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OtherRecentSearchesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UltraPopupControlContainer1 = New Infragistics.Win.Misc.UltraPopupControlContainer(Me.components)
        Me.TipShowFullLabelText = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpAll = New Infragistics.Win.Misc.UltraGroupBox()
        CType(Me.pnlBasic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBasic.SuspendLayout()
        CType(Me.txtSearchText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.grpAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBasic
        '
        Me.pnlBasic.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.pnlBasic.Controls.Add(Me.KeyboardShortcutHint)
        Me.pnlBasic.Controls.Add(Me.llkLastSearch)
        Me.pnlBasic.Controls.Add(Me.llkViewAll)
        Me.pnlBasic.Controls.Add(Me.CustomLink)
        Me.pnlBasic.Controls.Add(Me.picSearch)
        Me.pnlBasic.Controls.Add(Me.PicCloseAdvanced)
        Me.pnlBasic.Controls.Add(Me.txtSearchText)
        Me.pnlBasic.Controls.Add(Me.loadIndicator)
        Me.pnlBasic.Controls.Add(Me.PicOpenAdvanced)
        Me.pnlBasic.Controls.Add(Me.BannerLabel)
        Me.pnlBasic.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBasic.Location = New System.Drawing.Point(0, 0)
        Me.pnlBasic.Name = "pnlBasic"
        Me.pnlBasic.Size = New System.Drawing.Size(645, 35)
        Me.pnlBasic.TabIndex = 0
        Me.pnlBasic.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'KeyboardShortcutHint
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Appearance1.ForeColor = System.Drawing.Color.DimGray
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.KeyboardShortcutHint.Appearance = Appearance1
        Me.KeyboardShortcutHint.AutoSize = True
        Me.KeyboardShortcutHint.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.KeyboardShortcutHint.Location = New System.Drawing.Point(141, 2)
        Me.KeyboardShortcutHint.Name = "KeyboardShortcutHint"
        Me.KeyboardShortcutHint.Size = New System.Drawing.Size(0, 0)
        Me.KeyboardShortcutHint.TabIndex = 13
        '
        'llkLastSearch
        '
        Me.llkLastSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llkLastSearch.AutoSize = True
        Me.llkLastSearch.BackColor = System.Drawing.Color.Transparent
        Me.llkLastSearch.Location = New System.Drawing.Point(307, 17)
        Me.llkLastSearch.Name = "llkLastSearch"
        Me.llkLastSearch.Size = New System.Drawing.Size(64, 13)
        Me.llkLastSearch.TabIndex = 12
        Me.llkLastSearch.TabStop = True
        Me.llkLastSearch.Text = "Last Search"
        '
        'llkViewAll
        '
        Me.llkViewAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llkViewAll.AutoSize = True
        Me.llkViewAll.BackColor = System.Drawing.Color.Transparent
        Me.llkViewAll.Location = New System.Drawing.Point(323, 3)
        Me.llkViewAll.Name = "llkViewAll"
        Me.llkViewAll.Size = New System.Drawing.Size(48, 13)
        Me.llkViewAll.TabIndex = 11
        Me.llkViewAll.TabStop = True
        Me.llkViewAll.Text = "Show All"
        '
        'CustomLink
        '
        Me.CustomLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomLink.AutoSize = True
        Me.CustomLink.BackColor = System.Drawing.Color.Transparent
        Me.CustomLink.Location = New System.Drawing.Point(293, 3)
        Me.CustomLink.Name = "CustomLink"
        Me.CustomLink.Size = New System.Drawing.Size(29, 13)
        Me.CustomLink.TabIndex = 10
        Me.CustomLink.TabStop = True
        Me.CustomLink.Text = "Next"
        Me.CustomLink.Visible = False
        '
        'picSearch
        '
        Me.picSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Me.picSearch.Appearance = Appearance2
        Me.picSearch.Location = New System.Drawing.Point(603, 8)
        Me.picSearch.Name = "picSearch"
        Me.picSearch.Size = New System.Drawing.Size(16, 16)
        Me.picSearch.TabIndex = 9
        '
        'PicCloseAdvanced
        '
        Me.PicCloseAdvanced.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance3.BackColor = System.Drawing.Color.Transparent
        Me.PicCloseAdvanced.Appearance = Appearance3
        Me.PicCloseAdvanced.ImageSize = New System.Drawing.Size(10, 10)
        Me.PicCloseAdvanced.Location = New System.Drawing.Point(625, 12)
        Me.PicCloseAdvanced.Name = "PicCloseAdvanced"
        Me.PicCloseAdvanced.Size = New System.Drawing.Size(10, 10)
        Me.PicCloseAdvanced.TabIndex = 4
        Me.PicCloseAdvanced.Visible = False
        '
        'txtSearchText
        '
        Me.txtSearchText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance4.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance4.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.txtSearchText.Appearance = Appearance4
        Me.txtSearchText.Location = New System.Drawing.Point(373, 6)
        Me.txtSearchText.Name = "txtSearchText"
        Me.txtSearchText.Size = New System.Drawing.Size(227, 21)
        Me.txtSearchText.TabIndex = 2
        '
        'loadIndicator
        '
        Me.loadIndicator.Active = False
        Me.loadIndicator.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.loadIndicator.BackColor = System.Drawing.Color.Transparent
        Me.loadIndicator.Color = System.Drawing.SystemColors.HotTrack
        Me.loadIndicator.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.loadIndicator.InnerCircleRadius = 4
        Me.loadIndicator.Location = New System.Drawing.Point(620, 4)
        Me.loadIndicator.Name = "loadIndicator"
        Me.loadIndicator.NumberSpoke = 12
        Me.loadIndicator.OuterCircleRadius = 9
        Me.loadIndicator.RotationSpeed = 80
        Me.loadIndicator.Size = New System.Drawing.Size(25, 24)
        Me.loadIndicator.SpokeThickness = 2
        Me.loadIndicator.StylePreset = CType(2, Unique.CAIRS.UI.RotatingCircle.StylePresets)
        Me.loadIndicator.TabIndex = 0
        Me.loadIndicator.Text = "loading"
        Me.loadIndicator.Visible = False
        '
        'PicOpenAdvanced
        '
        Me.PicOpenAdvanced.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance5.BackColor = System.Drawing.Color.Transparent
        Me.PicOpenAdvanced.Appearance = Appearance5
        Me.PicOpenAdvanced.ImageSize = New System.Drawing.Size(10, 10)
        Me.PicOpenAdvanced.Location = New System.Drawing.Point(625, 12)
        Me.PicOpenAdvanced.Name = "PicOpenAdvanced"
        Me.PicOpenAdvanced.Size = New System.Drawing.Size(10, 10)
        Me.PicOpenAdvanced.TabIndex = 3
        '
        'BannerLabel
        '
        Appearance6.BackColor = System.Drawing.Color.Transparent
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.BannerLabel.Appearance = Appearance6
        Me.BannerLabel.AutoSize = True
        Me.BannerLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.BannerLabel.Location = New System.Drawing.Point(5, 4)
        Me.BannerLabel.Name = "BannerLabel"
        Me.BannerLabel.Size = New System.Drawing.Size(104, 21)
        Me.BannerLabel.TabIndex = 1
        Me.BannerLabel.Text = "Banner Label"
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = False
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BandToSearchToolStripMenuItem, Me.RecentSearchesToolStripMenuItem, Me.MySavedSearchesToolStripMenuItem, Me.MyRecentSearchesToolStripMenuItem, Me.OtherSavedSearchesToolStripMenuItem, Me.OtherRecentSearchesToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(193, 136)
        '
        'BandToSearchToolStripMenuItem
        '
        Me.BandToSearchToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrimaryBandToolStripMenuItem, Me.HelloToolStripMenuItem})
        Me.BandToSearchToolStripMenuItem.Name = "BandToSearchToolStripMenuItem"
        Me.BandToSearchToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.BandToSearchToolStripMenuItem.Text = "Band to Search"
        '
        'PrimaryBandToolStripMenuItem
        '
        Me.PrimaryBandToolStripMenuItem.Name = "PrimaryBandToolStripMenuItem"
        Me.PrimaryBandToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.PrimaryBandToolStripMenuItem.Text = "Primary Band"
        Me.PrimaryBandToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'HelloToolStripMenuItem
        '
        Me.HelloToolStripMenuItem.Name = "HelloToolStripMenuItem"
        Me.HelloToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.HelloToolStripMenuItem.Text = "Hello"
        '
        'RecentSearchesToolStripMenuItem
        '
        Me.RecentSearchesToolStripMenuItem.Name = "RecentSearchesToolStripMenuItem"
        Me.RecentSearchesToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.RecentSearchesToolStripMenuItem.Text = "Recent Searches"
        '
        'MySavedSearchesToolStripMenuItem
        '
        Me.MySavedSearchesToolStripMenuItem.Name = "MySavedSearchesToolStripMenuItem"
        Me.MySavedSearchesToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.MySavedSearchesToolStripMenuItem.Text = "My Saved Searches"
        '
        'MyRecentSearchesToolStripMenuItem
        '
        Me.MyRecentSearchesToolStripMenuItem.Name = "MyRecentSearchesToolStripMenuItem"
        Me.MyRecentSearchesToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.MyRecentSearchesToolStripMenuItem.Text = "My Recent Searches"
        '
        'OtherSavedSearchesToolStripMenuItem
        '
        Me.OtherSavedSearchesToolStripMenuItem.Name = "OtherSavedSearchesToolStripMenuItem"
        Me.OtherSavedSearchesToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.OtherSavedSearchesToolStripMenuItem.Text = "Other Saved Searches"
        '
        'OtherRecentSearchesToolStripMenuItem
        '
        Me.OtherRecentSearchesToolStripMenuItem.Name = "OtherRecentSearchesToolStripMenuItem"
        Me.OtherRecentSearchesToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.OtherRecentSearchesToolStripMenuItem.Text = "Other Recent Searches"
        '
        'TipShowFullLabelText
        '
        Me.TipShowFullLabelText.AutoPopDelay = 5000
        Me.TipShowFullLabelText.InitialDelay = 200
        Me.TipShowFullLabelText.ReshowDelay = 100
        '
        'grpAll
        '
        Me.grpAll.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAll.Location = New System.Drawing.Point(0, 0)
        Me.grpAll.Name = "grpAll"
        Me.grpAll.Size = New System.Drawing.Size(645, 383)
        Me.grpAll.TabIndex = 1
        Me.grpAll.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'GridSearchControl
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pnlBasic)
        Me.Controls.Add(Me.grpAll)
        Me.Name = "GridSearchControl"
        Me.Size = New System.Drawing.Size(645, 383)
        CType(Me.pnlBasic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBasic.ResumeLayout(False)
        Me.pnlBasic.PerformLayout()
        CType(Me.txtSearchText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.grpAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Protected WithEvents RecentSearchesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents PrimaryBandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MySavedSearchesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents MyRecentSearchesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents OtherSavedSearchesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents OtherRecentSearchesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents TipShowFullLabelText As System.Windows.Forms.ToolTip
    Protected WithEvents UltraPopupControlContainer1 As Infragistics.Win.Misc.UltraPopupControlContainer
    Protected WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Protected WithEvents Timer1 As System.Windows.Forms.Timer
    Protected WithEvents picSearch As Infragistics.Win.Misc.UltraLabel
    Protected WithEvents PicCloseAdvanced As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSearchText As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Protected WithEvents loadIndicator As Unique.CAIRS.UI.RotatingCircle
    Protected WithEvents PicOpenAdvanced As Infragistics.Win.Misc.UltraLabel
    Protected WithEvents BandToSearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents pnlBasic As Infragistics.Win.Misc.UltraGroupBox
    Protected WithEvents llkViewAll As LinkLabel
    Protected WithEvents CustomLink As LinkLabel
    Friend WithEvents BannerLabel As Infragistics.Win.Misc.UltraLabel
    Protected WithEvents grpAll As Infragistics.Win.Misc.UltraGroupBox
End Class
