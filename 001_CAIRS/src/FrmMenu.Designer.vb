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
