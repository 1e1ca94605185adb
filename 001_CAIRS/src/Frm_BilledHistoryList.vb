' Lists billing history records and opens the bill report for a record when its grid row is
' double-clicked, using the record's GUID cell as the bill key.
Imports Unique.CAIRS.Common

Public Class Frm_BilledHistoryList
    Inherits FrmGenericListDetails

    Sub New()
        MyBase.New(New ControlUtilities.Generic.UniqueActionSet("BillExecution.LIST", , , , , "Billing History"), True, True)
        InitializeComponent()
        m_ultraGrid = GridControl1.UltraGrid
    End Sub

    Private WithEvents m_ultraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Private Sub m_ultraGrid_DoubleClickRow(sender As Object, e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles m_ultraGrid.DoubleClickRow
        ShowBillForRow(e.Row)
    End Sub

    Private Sub ShowBillForRow(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        ' Group-by rows and other non-data rows have no bill record behind them, so
        ' double-clicking them does nothing.
        If Not row.IsDataRow Then Return
        Dim m_billGuid As Guid = CType(row.Cells(Schema.BilledHistory.Fields.Guid.ToString).Value, Guid)
        Dim frmDetails As New FrmBillReportMain(Nothing, 0)
        frmDetails.ShowForm(m_billGuid)
    End Sub

End Class
