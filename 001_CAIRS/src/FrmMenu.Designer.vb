<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMenu
    Inherits CAIRSBaseForm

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

    Private components As System.ComponentModel.IContainer

    'The main window: the toolbars (the file and options toolbars are built in code; the global
    'search toolbar is built here), the menu's navigation pane on the left, the status bar, the
    'notification icons and timers, and the print preview of the active list.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GlobalSearchToolbar As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar(GlobalSearchToolbarKey)
        Dim SearchCategoryTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("SearchCategory")
        Dim SearchTextTool1 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool(SearchComboBox)
        Dim SearchCategoryTool2 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("SearchCategory")
        Dim SearchTextTool2 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool(SearchComboBox)
        Me.tmrWorkOrderBalloonTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCheckForNewOrdersTimer = New System.Windows.Forms.Timer(Me.components)
        Me.UltraStatusLbl = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.nicWorkOrders = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._CAIRSBaseForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._CAIRSBaseForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._CAIRSBaseForm_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._CAIRSBaseForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.UltraPrintPreviewDialog1 = New Infragistics.Win.Printing.UltraPrintPreviewDialog(Me.components)
        Me.UltraGridPrintDocument1 = New Infragistics.Win.UltraWinGrid.UltraGridPrintDocument(Me.components)
        Me.uebMain = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.nicTroubleTickets = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.tmrTroubleTicketBalloonTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCheckForNewTroublesTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCheckForNewTollTicketTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTollTicketBalloonTimer = New System.Windows.Forms.Timer(Me.components)
        Me.nicTollTickets = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.tmrHeartbeatTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tmrLogUserOutTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tmrUCEStatus = New System.Windows.Forms.Timer(Me.components)
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uebMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraStatusLbl
        '
        Me.UltraStatusLbl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UltraStatusLbl.Name = "UltraStatusLbl"
        Me.UltraStatusLbl.Size = New System.Drawing.Size(1016, 23)
        Me.UltraStatusLbl.TabIndex = 5
        '
        'nicWorkOrders, nicTroubleTickets, nicTollTickets
        '
        Me.nicWorkOrders.Text = "Work Orders"
        Me.nicWorkOrders.Visible = True
        Me.nicTroubleTickets.Text = "Trouble Tickets"
        Me.nicTroubleTickets.Visible = True
        Me.nicTollTickets.Text = "Toll Tickets"
        Me.nicTollTickets.Visible = True
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.DockWithinContainerBaseType = GetType(CAIRS.CAIRSBaseForm)
        GlobalSearchToolbar.DockedColumn = 0
        GlobalSearchToolbar.DockedRow = 1
        GlobalSearchToolbar.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {SearchCategoryTool1, SearchTextTool1})
        GlobalSearchToolbar.Text = "Search"
        Me.UltraToolbarsManager1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {GlobalSearchToolbar})
        SearchCategoryTool2.SharedPropsInternal.Caption = "Search"
        SearchCategoryTool2.ValueList = New Infragistics.Win.ValueList()
        SearchTextTool2.SharedPropsInternal.Caption = "Search"
        Me.UltraToolbarsManager1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {SearchCategoryTool2, SearchTextTool2})
        Me.m_SearchCategoryComboBoxTool = SearchCategoryTool2
        Me.m_SearchBoxTool = SearchTextTool2
        '
        '_CAIRSBaseForm_Toolbars_Dock_Area_Left
        '
        Me._CAIRSBaseForm_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._CAIRSBaseForm_Toolbars_Dock_Area_Left.Name = "_CAIRSBaseForm_Toolbars_Dock_Area_Left"
        Me._CAIRSBaseForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_CAIRSBaseForm_Toolbars_Dock_Area_Right
        '
        Me._CAIRSBaseForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._CAIRSBaseForm_Toolbars_Dock_Area_Right.Name = "_CAIRSBaseForm_Toolbars_Dock_Area_Right"
        Me._CAIRSBaseForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_CAIRSBaseForm_Toolbars_Dock_Area_Top
        '
        Me._CAIRSBaseForm_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._CAIRSBaseForm_Toolbars_Dock_Area_Top.Name = "_CAIRSBaseForm_Toolbars_Dock_Area_Top"
        Me._CAIRSBaseForm_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_CAIRSBaseForm_Toolbars_Dock_Area_Bottom
        '
        Me._CAIRSBaseForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._CAIRSBaseForm_Toolbars_Dock_Area_Bottom.Name = "_CAIRSBaseForm_Toolbars_Dock_Area_Bottom"
        Me._CAIRSBaseForm_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'UltraPrintPreviewDialog1
        '
        Me.UltraPrintPreviewDialog1.Document = Me.UltraGridPrintDocument1
        Me.UltraPrintPreviewDialog1.Name = "UltraPrintPreviewDialog1"
        '
        'uebMain
        '
        Me.uebMain.Dock = System.Windows.Forms.DockStyle.Left
        Me.uebMain.Name = "uebMain"
        Me.uebMain.Size = New System.Drawing.Size(220, 660)
        Me.uebMain.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.OutlookNavigationPane
        Me.uebMain.TabIndex = 0
        '
        'FrmMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.uebMain)
        Me.Controls.Add(Me._CAIRSBaseForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._CAIRSBaseForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me.UltraStatusLbl)
        Me.Controls.Add(Me._CAIRSBaseForm_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._CAIRSBaseForm_Toolbars_Dock_Area_Top)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Name = "FrmMenu"
        Me.Text = "cairs.net"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uebMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tmrWorkOrderBalloonTimer As System.Windows.Forms.Timer
    Friend WithEvents tmrCheckForNewOrdersTimer As System.Windows.Forms.Timer
    Friend WithEvents UltraStatusLbl As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents nicWorkOrders As System.Windows.Forms.NotifyIcon
    Friend WithEvents _CAIRSBaseForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _CAIRSBaseForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _CAIRSBaseForm_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _CAIRSBaseForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraPrintPreviewDialog1 As Infragistics.Win.Printing.UltraPrintPreviewDialog
    Friend WithEvents UltraGridPrintDocument1 As Infragistics.Win.UltraWinGrid.UltraGridPrintDocument
    Friend WithEvents uebMain As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents nicTroubleTickets As System.Windows.Forms.NotifyIcon
    Friend WithEvents tmrTroubleTicketBalloonTimer As System.Windows.Forms.Timer
    Friend WithEvents tmrCheckForNewTroublesTimer As System.Windows.Forms.Timer
    Friend WithEvents tmrCheckForNewTollTicketTimer As System.Windows.Forms.Timer
    Friend WithEvents tmrTollTicketBalloonTimer As System.Windows.Forms.Timer
    Friend WithEvents nicTollTickets As System.Windows.Forms.NotifyIcon
    Friend WithEvents tmrHeartbeatTimer As System.Windows.Forms.Timer
    Friend WithEvents tmrLogUserOutTimer As System.Windows.Forms.Timer
    Friend WithEvents tmrUCEStatus As System.Windows.Forms.Timer
End Class
