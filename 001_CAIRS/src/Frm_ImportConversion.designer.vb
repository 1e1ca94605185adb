Imports Infragistics.Win.AppStylistSupport
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Partial Class Frm_ImportConversion
    Inherits FrmGenericEditDetails

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance95 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance96 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance97 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance98 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance99 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance100 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance101 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance102 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance103 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance104 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance135 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance136 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance137 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance138 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance139 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.btnImport = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ugrProjectedData = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.pnlConversionGridControls = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnRebuild = New System.Windows.Forms.Button()
        Me.btnExportSQL = New System.Windows.Forms.Button()
        Me.btnExportUnsavedToFlatFile = New System.Windows.Forms.Button()
        Me.chkActivityLog = New System.Windows.Forms.CheckBox()
        Me.btnConversionSelectAll = New System.Windows.Forms.Button()
        Me.btnOrganizationTreeView = New System.Windows.Forms.Button()
        Me.btnConversionInvert = New System.Windows.Forms.Button()
        Me.chkInclWarningRows = New System.Windows.Forms.CheckBox()
        Me.btnConversionSelectNone = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtBatchLimit = New System.Windows.Forms.TextBox()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.ugrFailed = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.pnlFailedControls = New System.Windows.Forms.Panel()
        Me.btnExportFailedToFlatFile = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnFixFailed = New System.Windows.Forms.Button()
        Me.btnViewDetailedLookupErrors = New System.Windows.Forms.Button()
        Me.btnFailedSelectAll = New System.Windows.Forms.Button()
        Me.btnFailedInvert = New System.Windows.Forms.Button()
        Me.chkPopupError = New System.Windows.Forms.CheckBox()
        Me.btnFailedSelectNone = New System.Windows.Forms.Button()
        Me.pnlProgress = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnPauseResume = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ugrSavedData = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.pnlSavedGridControls = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnExportSavedToFlatFile = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SaveFileDialog_InsertSQL = New System.Windows.Forms.SaveFileDialog()
        Me.SaveFileDialog_DeleteSQL = New System.Windows.Forms.SaveFileDialog()
        Me.SaveFileDialog_CompareSQL = New System.Windows.Forms.SaveFileDialog()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.bgwBuildConversion = New System.ComponentModel.BackgroundWorker()
        Me.bgwImport = New System.ComponentModel.BackgroundWorker()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.ugrProjectedData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlConversionGridControls.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.ugrFailed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFailedControls.SuspendLayout()
        Me.pnlProgress.SuspendLayout()
        CType(Me.ugrSavedData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSavedGridControls.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(154, 4)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(107, 23)
        Me.btnImport.TabIndex = 8
        Me.btnImport.Text = "Import Selected"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ugrProjectedData)
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlConversionGridControls)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1320, 536)
        Me.SplitContainer1.SplitterDistance = 148
        Me.SplitContainer1.TabIndex = 9
        '
        'ugrProjectedData
        '
        Appearance2.BackColor = System.Drawing.SystemColors.Window
        Appearance2.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.ugrProjectedData.DisplayLayout.Appearance = Appearance2
        Me.ugrProjectedData.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugrProjectedData.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance3.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance3.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance3.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrProjectedData.DisplayLayout.GroupByBox.Appearance = Appearance3
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrProjectedData.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance4
        Me.ugrProjectedData.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance5.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance5.BackColor2 = System.Drawing.SystemColors.Control
        Appearance5.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance5.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrProjectedData.DisplayLayout.GroupByBox.PromptAppearance = Appearance5
        Me.ugrProjectedData.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrProjectedData.DisplayLayout.MaxRowScrollRegions = 1
        Appearance6.BackColor = System.Drawing.SystemColors.Window
        Appearance6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugrProjectedData.DisplayLayout.Override.ActiveCellAppearance = Appearance6
        Appearance7.BackColor = System.Drawing.SystemColors.Highlight
        Appearance7.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.ugrProjectedData.DisplayLayout.Override.ActiveRowAppearance = Appearance7
        Me.ugrProjectedData.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.ugrProjectedData.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance8.BackColor = System.Drawing.SystemColors.Window
        Me.ugrProjectedData.DisplayLayout.Override.CardAreaAppearance = Appearance8
        Appearance15.BorderColor = System.Drawing.Color.Silver
        Appearance15.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.ugrProjectedData.DisplayLayout.Override.CellAppearance = Appearance15
        Me.ugrProjectedData.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.ugrProjectedData.DisplayLayout.Override.CellPadding = 0
        Appearance17.BackColor = System.Drawing.SystemColors.Control
        Appearance17.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance17.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance17.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance17.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrProjectedData.DisplayLayout.Override.GroupByRowAppearance = Appearance17
        Appearance18.TextHAlignAsString = "Left"
        Me.ugrProjectedData.DisplayLayout.Override.HeaderAppearance = Appearance18
        Me.ugrProjectedData.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.ugrProjectedData.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance23.BackColor = System.Drawing.SystemColors.Window
        Appearance23.BorderColor = System.Drawing.Color.Silver
        Me.ugrProjectedData.DisplayLayout.Override.RowAppearance = Appearance23
        Me.ugrProjectedData.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance24.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ugrProjectedData.DisplayLayout.Override.TemplateAddRowAppearance = Appearance24
        Me.ugrProjectedData.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        Me.ugrProjectedData.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.ugrProjectedData.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.ugrProjectedData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrProjectedData.Location = New System.Drawing.Point(0, 20)
        Me.ugrProjectedData.Name = "ugrProjectedData"
        Me.ugrProjectedData.Size = New System.Drawing.Size(1320, 128)
        Me.ugrProjectedData.TabIndex = 1
        Me.ugrProjectedData.Text = "UltraGrid1"
        '
        'pnlConversionGridControls
        '
        Me.pnlConversionGridControls.BackColor = System.Drawing.Color.Transparent
        Me.pnlConversionGridControls.Controls.Add(Me.Label1)
        Me.pnlConversionGridControls.Controls.Add(Me.btnImport)
        Me.pnlConversionGridControls.Controls.Add(Me.btnRebuild)
        Me.pnlConversionGridControls.Controls.Add(Me.btnExportSQL)
        Me.pnlConversionGridControls.Controls.Add(Me.btnExportUnsavedToFlatFile)
        Me.pnlConversionGridControls.Controls.Add(Me.chkActivityLog)
        Me.pnlConversionGridControls.Controls.Add(Me.btnConversionSelectAll)
        Me.pnlConversionGridControls.Controls.Add(Me.btnOrganizationTreeView)
        Me.pnlConversionGridControls.Controls.Add(Me.btnConversionInvert)
        Me.pnlConversionGridControls.Controls.Add(Me.chkInclWarningRows)
        Me.pnlConversionGridControls.Controls.Add(Me.btnConversionSelectNone)
        Me.pnlConversionGridControls.Controls.Add(Me.Label4)
        Me.pnlConversionGridControls.Controls.Add(Me.txtBatchLimit)
        Me.pnlConversionGridControls.Location = New System.Drawing.Point(3, -6)
        Me.pnlConversionGridControls.Name = "pnlConversionGridControls"
        Me.pnlConversionGridControls.Size = New System.Drawing.Size(1314, 27)
        Me.pnlConversionGridControls.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Unsaved Conversion Data"
        '
        'btnRebuild
        '
        Me.btnRebuild.Location = New System.Drawing.Point(267, 4)
        Me.btnRebuild.Name = "btnRebuild"
        Me.btnRebuild.Size = New System.Drawing.Size(75, 23)
        Me.btnRebuild.TabIndex = 17
        Me.btnRebuild.Text = "Rebuild"
        Me.btnRebuild.UseVisualStyleBackColor = True
        '
        'btnExportSQL
        '
        Me.btnExportSQL.Location = New System.Drawing.Point(1138, 4)
        Me.btnExportSQL.Name = "btnExportSQL"
        Me.btnExportSQL.Size = New System.Drawing.Size(75, 23)
        Me.btnExportSQL.TabIndex = 10
        Me.btnExportSQL.Text = "Export SQL"
        Me.btnExportSQL.UseVisualStyleBackColor = True
        '
        'btnExportUnsavedToFlatFile
        '
        Me.btnExportUnsavedToFlatFile.Location = New System.Drawing.Point(348, 4)
        Me.btnExportUnsavedToFlatFile.Name = "btnExportUnsavedToFlatFile"
        Me.btnExportUnsavedToFlatFile.Size = New System.Drawing.Size(75, 23)
        Me.btnExportUnsavedToFlatFile.TabIndex = 16
        Me.btnExportUnsavedToFlatFile.Text = "Save to file"
        Me.btnExportUnsavedToFlatFile.UseVisualStyleBackColor = True
        '
        'chkActivityLog
        '
        Me.chkActivityLog.AutoSize = True
        Me.chkActivityLog.Location = New System.Drawing.Point(1051, 7)
        Me.chkActivityLog.Name = "chkActivityLog"
        Me.chkActivityLog.Size = New System.Drawing.Size(81, 17)
        Me.chkActivityLog.TabIndex = 15
        Me.chkActivityLog.Text = "Log Activity"
        Me.chkActivityLog.UseVisualStyleBackColor = True
        '
        'btnConversionSelectAll
        '
        Me.btnConversionSelectAll.Location = New System.Drawing.Point(429, 4)
        Me.btnConversionSelectAll.Name = "btnConversionSelectAll"
        Me.btnConversionSelectAll.Size = New System.Drawing.Size(69, 23)
        Me.btnConversionSelectAll.TabIndex = 9
        Me.btnConversionSelectAll.Text = "Select All"
        Me.btnConversionSelectAll.UseVisualStyleBackColor = True
        '
        'btnOrganizationTreeView
        '
        Me.btnOrganizationTreeView.Location = New System.Drawing.Point(970, 4)
        Me.btnOrganizationTreeView.Name = "btnOrganizationTreeView"
        Me.btnOrganizationTreeView.Size = New System.Drawing.Size(75, 23)
        Me.btnOrganizationTreeView.TabIndex = 14
        Me.btnOrganizationTreeView.Text = "Tree View"
        Me.btnOrganizationTreeView.UseVisualStyleBackColor = True
        Me.btnOrganizationTreeView.Visible = False
        '
        'btnConversionInvert
        '
        Me.btnConversionInvert.Location = New System.Drawing.Point(504, 4)
        Me.btnConversionInvert.Name = "btnConversionInvert"
        Me.btnConversionInvert.Size = New System.Drawing.Size(90, 23)
        Me.btnConversionInvert.TabIndex = 10
        Me.btnConversionInvert.Text = "Invert Selection"
        Me.btnConversionInvert.UseVisualStyleBackColor = True
        '
        'chkInclWarningRows
        '
        Me.chkInclWarningRows.AutoSize = True
        Me.chkInclWarningRows.Location = New System.Drawing.Point(816, 7)
        Me.chkInclWarningRows.Name = "chkInclWarningRows"
        Me.chkInclWarningRows.Size = New System.Drawing.Size(148, 17)
        Me.chkInclWarningRows.TabIndex = 13
        Me.chkInclWarningRows.Text = "Include rows with warning"
        Me.chkInclWarningRows.UseVisualStyleBackColor = True
        '
        'btnConversionSelectNone
        '
        Me.btnConversionSelectNone.Location = New System.Drawing.Point(600, 4)
        Me.btnConversionSelectNone.Name = "btnConversionSelectNone"
        Me.btnConversionSelectNone.Size = New System.Drawing.Size(74, 23)
        Me.btnConversionSelectNone.TabIndex = 9
        Me.btnConversionSelectNone.Text = "Select None"
        Me.btnConversionSelectNone.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(719, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Batch Import Limit"
        '
        'txtBatchLimit
        '
        Me.txtBatchLimit.Location = New System.Drawing.Point(680, 5)
        Me.txtBatchLimit.Name = "txtBatchLimit"
        Me.txtBatchLimit.Size = New System.Drawing.Size(33, 20)
        Me.txtBatchLimit.TabIndex = 12
        Me.txtBatchLimit.Text = "500"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.ugrFailed)
        Me.SplitContainer2.Panel1.Controls.Add(Me.pnlFailedControls)
        Me.SplitContainer2.Panel1.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.pnlProgress)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ugrSavedData)
        Me.SplitContainer2.Panel2.Controls.Add(Me.pnlSavedGridControls)
        Me.SplitContainer2.Panel2.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.SplitContainer2.Size = New System.Drawing.Size(1320, 384)
        Me.SplitContainer2.SplitterDistance = 199
        Me.SplitContainer2.TabIndex = 0
        '
        'ugrFailed
        '
        Appearance55.BackColor = System.Drawing.SystemColors.Window
        Appearance55.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.ugrFailed.DisplayLayout.Appearance = Appearance55
        Me.ugrFailed.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugrFailed.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance56.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance56.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance56.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance56.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrFailed.DisplayLayout.GroupByBox.Appearance = Appearance56
        Appearance57.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrFailed.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance57
        Me.ugrFailed.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance58.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance58.BackColor2 = System.Drawing.SystemColors.Control
        Appearance58.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance58.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrFailed.DisplayLayout.GroupByBox.PromptAppearance = Appearance58
        Me.ugrFailed.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrFailed.DisplayLayout.MaxRowScrollRegions = 1
        Appearance63.BackColor = System.Drawing.SystemColors.Window
        Appearance63.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugrFailed.DisplayLayout.Override.ActiveCellAppearance = Appearance63
        Appearance64.BackColor = System.Drawing.SystemColors.Highlight
        Appearance64.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.ugrFailed.DisplayLayout.Override.ActiveRowAppearance = Appearance64
        Me.ugrFailed.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.ugrFailed.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance65.BackColor = System.Drawing.SystemColors.Window
        Me.ugrFailed.DisplayLayout.Override.CardAreaAppearance = Appearance65
        Appearance66.BorderColor = System.Drawing.Color.Silver
        Appearance66.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.ugrFailed.DisplayLayout.Override.CellAppearance = Appearance66
        Me.ugrFailed.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.ugrFailed.DisplayLayout.Override.CellPadding = 0
        Appearance67.BackColor = System.Drawing.SystemColors.Control
        Appearance67.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance67.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance67.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance67.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrFailed.DisplayLayout.Override.GroupByRowAppearance = Appearance67
        Appearance95.TextHAlignAsString = "Left"
        Me.ugrFailed.DisplayLayout.Override.HeaderAppearance = Appearance95
        Me.ugrFailed.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.ugrFailed.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance96.BackColor = System.Drawing.SystemColors.Window
        Appearance96.BorderColor = System.Drawing.Color.Silver
        Me.ugrFailed.DisplayLayout.Override.RowAppearance = Appearance96
        Me.ugrFailed.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance97.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ugrFailed.DisplayLayout.Override.TemplateAddRowAppearance = Appearance97
        Me.ugrFailed.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        Me.ugrFailed.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.ugrFailed.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.ugrFailed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrFailed.Location = New System.Drawing.Point(0, 20)
        Me.ugrFailed.Name = "ugrFailed"
        Me.ugrFailed.Size = New System.Drawing.Size(1320, 179)
        Me.ugrFailed.TabIndex = 1
        Me.ugrFailed.Text = "UltraGrid1"
        '
        'pnlFailedControls
        '
        Me.pnlFailedControls.BackColor = System.Drawing.Color.Transparent
        Me.pnlFailedControls.Controls.Add(Me.btnExportFailedToFlatFile)
        Me.pnlFailedControls.Controls.Add(Me.Label2)
        Me.pnlFailedControls.Controls.Add(Me.btnFixFailed)
        Me.pnlFailedControls.Controls.Add(Me.btnViewDetailedLookupErrors)
        Me.pnlFailedControls.Controls.Add(Me.btnFailedSelectAll)
        Me.pnlFailedControls.Controls.Add(Me.btnFailedInvert)
        Me.pnlFailedControls.Controls.Add(Me.chkPopupError)
        Me.pnlFailedControls.Controls.Add(Me.btnFailedSelectNone)
        Me.pnlFailedControls.Location = New System.Drawing.Point(3, -7)
        Me.pnlFailedControls.Name = "pnlFailedControls"
        Me.pnlFailedControls.Size = New System.Drawing.Size(1242, 29)
        Me.pnlFailedControls.TabIndex = 17
        '
        'btnExportFailedToFlatFile
        '
        Me.btnExportFailedToFlatFile.Location = New System.Drawing.Point(142, 5)
        Me.btnExportFailedToFlatFile.Name = "btnExportFailedToFlatFile"
        Me.btnExportFailedToFlatFile.Size = New System.Drawing.Size(75, 23)
        Me.btnExportFailedToFlatFile.TabIndex = 13
        Me.btnExportFailedToFlatFile.Text = "Save to file"
        Me.btnExportFailedToFlatFile.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Failed Conversion Data"
        '
        'btnFixFailed
        '
        Me.btnFixFailed.Location = New System.Drawing.Point(232, 5)
        Me.btnFixFailed.Name = "btnFixFailed"
        Me.btnFixFailed.Size = New System.Drawing.Size(164, 23)
        Me.btnFixFailed.TabIndex = 2
        Me.btnFixFailed.Text = "Apply correction to selected"
        Me.btnFixFailed.UseVisualStyleBackColor = True
        '
        'btnViewDetailedLookupErrors
        '
        Me.btnViewDetailedLookupErrors.Location = New System.Drawing.Point(738, 4)
        Me.btnViewDetailedLookupErrors.Name = "btnViewDetailedLookupErrors"
        Me.btnViewDetailedLookupErrors.Size = New System.Drawing.Size(164, 23)
        Me.btnViewDetailedLookupErrors.TabIndex = 16
        Me.btnViewDetailedLookupErrors.Text = "Detailed Lookup Errors"
        Me.btnViewDetailedLookupErrors.UseVisualStyleBackColor = True
        '
        'btnFailedSelectAll
        '
        Me.btnFailedSelectAll.Location = New System.Drawing.Point(402, 5)
        Me.btnFailedSelectAll.Name = "btnFailedSelectAll"
        Me.btnFailedSelectAll.Size = New System.Drawing.Size(63, 23)
        Me.btnFailedSelectAll.TabIndex = 11
        Me.btnFailedSelectAll.Text = "Select All"
        Me.btnFailedSelectAll.UseVisualStyleBackColor = True
        '
        'btnFailedInvert
        '
        Me.btnFailedInvert.Location = New System.Drawing.Point(551, 5)
        Me.btnFailedInvert.Name = "btnFailedInvert"
        Me.btnFailedInvert.Size = New System.Drawing.Size(91, 23)
        Me.btnFailedInvert.TabIndex = 12
        Me.btnFailedInvert.Text = "Invert Selection"
        Me.btnFailedInvert.UseVisualStyleBackColor = True
        '
        'chkPopupError
        '
        Me.chkPopupError.AutoSize = True
        Me.chkPopupError.Location = New System.Drawing.Point(648, 8)
        Me.chkPopupError.Name = "chkPopupError"
        Me.chkPopupError.Size = New System.Drawing.Size(84, 17)
        Me.chkPopupError.TabIndex = 14
        Me.chkPopupError.Text = "Pop up error"
        Me.chkPopupError.UseVisualStyleBackColor = True
        '
        'btnFailedSelectNone
        '
        Me.btnFailedSelectNone.Location = New System.Drawing.Point(471, 5)
        Me.btnFailedSelectNone.Name = "btnFailedSelectNone"
        Me.btnFailedSelectNone.Size = New System.Drawing.Size(74, 23)
        Me.btnFailedSelectNone.TabIndex = 10
        Me.btnFailedSelectNone.Text = "Select None"
        Me.btnFailedSelectNone.UseVisualStyleBackColor = True
        '
        'pnlProgress
        '
        Me.pnlProgress.Controls.Add(Me.btnCancel)
        Me.pnlProgress.Controls.Add(Me.btnPauseResume)
        Me.pnlProgress.Controls.Add(Me.ProgressBar1)
        Me.pnlProgress.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlProgress.Location = New System.Drawing.Point(0, 159)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(1320, 22)
        Me.pnlProgress.TabIndex = 18
        '
        'btnCancel
        '
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCancel.Location = New System.Drawing.Point(1170, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnPauseResume
        '
        Me.btnPauseResume.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnPauseResume.Location = New System.Drawing.Point(1245, 0)
        Me.btnPauseResume.Name = "btnPauseResume"
        Me.btnPauseResume.Size = New System.Drawing.Size(75, 22)
        Me.btnPauseResume.TabIndex = 0
        Me.btnPauseResume.Text = "Pause"
        Me.btnPauseResume.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 0)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(1320, 22)
        Me.ProgressBar1.TabIndex = 13
        Me.ProgressBar1.Visible = False
        '
        'ugrSavedData
        '
        Appearance98.BackColor = System.Drawing.SystemColors.Window
        Appearance98.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.ugrSavedData.DisplayLayout.Appearance = Appearance98
        Me.ugrSavedData.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugrSavedData.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance99.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance99.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance99.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance99.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrSavedData.DisplayLayout.GroupByBox.Appearance = Appearance99
        Appearance100.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrSavedData.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance100
        Me.ugrSavedData.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance101.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance101.BackColor2 = System.Drawing.SystemColors.Control
        Appearance101.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance101.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrSavedData.DisplayLayout.GroupByBox.PromptAppearance = Appearance101
        Me.ugrSavedData.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrSavedData.DisplayLayout.MaxRowScrollRegions = 1
        Appearance102.BackColor = System.Drawing.SystemColors.Window
        Appearance102.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugrSavedData.DisplayLayout.Override.ActiveCellAppearance = Appearance102
        Appearance103.BackColor = System.Drawing.SystemColors.Highlight
        Appearance103.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.ugrSavedData.DisplayLayout.Override.ActiveRowAppearance = Appearance103
        Me.ugrSavedData.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.ugrSavedData.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance104.BackColor = System.Drawing.SystemColors.Window
        Me.ugrSavedData.DisplayLayout.Override.CardAreaAppearance = Appearance104
        Appearance135.BorderColor = System.Drawing.Color.Silver
        Appearance135.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.ugrSavedData.DisplayLayout.Override.CellAppearance = Appearance135
        Me.ugrSavedData.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.ugrSavedData.DisplayLayout.Override.CellPadding = 0
        Appearance136.BackColor = System.Drawing.SystemColors.Control
        Appearance136.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance136.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance136.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance136.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrSavedData.DisplayLayout.Override.GroupByRowAppearance = Appearance136
        Appearance137.TextHAlignAsString = "Left"
        Me.ugrSavedData.DisplayLayout.Override.HeaderAppearance = Appearance137
        Me.ugrSavedData.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.ugrSavedData.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance138.BackColor = System.Drawing.SystemColors.Window
        Appearance138.BorderColor = System.Drawing.Color.Silver
        Me.ugrSavedData.DisplayLayout.Override.RowAppearance = Appearance138
        Me.ugrSavedData.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance139.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ugrSavedData.DisplayLayout.Override.TemplateAddRowAppearance = Appearance139
        Me.ugrSavedData.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        Me.ugrSavedData.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.ugrSavedData.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.ugrSavedData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrSavedData.Location = New System.Drawing.Point(0, 20)
        Me.ugrSavedData.Name = "ugrSavedData"
        Me.ugrSavedData.Size = New System.Drawing.Size(1320, 161)
        Me.ugrSavedData.TabIndex = 1
        Me.ugrSavedData.Text = "UltraGrid1"
        '
        'pnlSavedGridControls
        '
        Me.pnlSavedGridControls.BackColor = System.Drawing.Color.Transparent
        Me.pnlSavedGridControls.Controls.Add(Me.Label3)
        Me.pnlSavedGridControls.Controls.Add(Me.btnExportSavedToFlatFile)
        Me.pnlSavedGridControls.Location = New System.Drawing.Point(3, -8)
        Me.pnlSavedGridControls.Name = "pnlSavedGridControls"
        Me.pnlSavedGridControls.Size = New System.Drawing.Size(529, 29)
        Me.pnlSavedGridControls.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Saved Data"
        '
        'btnExportSavedToFlatFile
        '
        Me.btnExportSavedToFlatFile.Location = New System.Drawing.Point(73, 3)
        Me.btnExportSavedToFlatFile.Name = "btnExportSavedToFlatFile"
        Me.btnExportSavedToFlatFile.Size = New System.Drawing.Size(75, 23)
        Me.btnExportSavedToFlatFile.TabIndex = 17
        Me.btnExportSavedToFlatFile.Text = "Save to file"
        Me.btnExportSavedToFlatFile.UseVisualStyleBackColor = True
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "Comma Separated Values file (*.csv)|*.csv|All files (*.*)|*.*"
        Me.SaveFileDialog1.Title = "Save data in the grid to flat file"
        '
        'SaveFileDialog_InsertSQL
        '
        Me.SaveFileDialog_InsertSQL.Filter = "SQL File|*.sql|All files|*.*"
        Me.SaveFileDialog_InsertSQL.Title = "Save Import (INSERT) SQL File to..."
        '
        'SaveFileDialog_DeleteSQL
        '
        Me.SaveFileDialog_DeleteSQL.Filter = "SQL File|*.sql|All files|*.*"
        Me.SaveFileDialog_DeleteSQL.Title = "Save Undo (DELETE) SQL  File to..."
        '
        'SaveFileDialog_CompareSQL
        '
        Me.SaveFileDialog_CompareSQL.Filter = "SQL File|*.sql|All files|*.*"
        Me.SaveFileDialog_CompareSQL.Title = "Save Compare SQL file to..."
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.SplitContainer1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1326, 562)
        Me.TableLayoutPanel1.TabIndex = 21
        '
        'bgwBuildConversion
        '
        Me.bgwBuildConversion.WorkerReportsProgress = True
        Me.bgwBuildConversion.WorkerSupportsCancellation = True
        '
        'bgwImport
        '
        Me.bgwImport.WorkerReportsProgress = True
        Me.bgwImport.WorkerSupportsCancellation = True
        '
        'Frm_ImportConversion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1326, 585)
        Me.stbFormStatus = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.stbFormStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.stbFormStatus.Name = "stbFormStatus"
        Me.stbFormStatus.Visible = False
        Me.Controls.Add(Me.stbFormStatus)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "Frm_ImportConversion"
        Me.Text = "Frm_ImportSourceDataDetails"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.ugrProjectedData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlConversionGridControls.ResumeLayout(False)
        Me.pnlConversionGridControls.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.ugrFailed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFailedControls.ResumeLayout(False)
        Me.pnlFailedControls.PerformLayout()
        Me.pnlProgress.ResumeLayout(False)
        CType(Me.ugrSavedData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSavedGridControls.ResumeLayout(False)
        Me.pnlSavedGridControls.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
