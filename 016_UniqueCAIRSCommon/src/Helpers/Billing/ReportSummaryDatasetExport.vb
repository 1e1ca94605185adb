' Exports a billing report summary table to Excel and PDF, changing only how the currency column
' is output: its value is formatted to two decimals and styled by the summary row's type. Each
' override repositions the shared summary helper on the row being exported and reads its RowType,
' so exporting changes the helper's CurrentRow as a side effect.
Imports Unique.DataFile.XLSX.Export
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.DTO.Table
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.Billing

Namespace Helpers.Billing
    Public Class ReportSummaryDatasetExport
        Inherits DatasetExportObject

#Region "DECLARE"

        Dim m_summaryHelper As BaseReportSummary

#End Region


        ''' <summary>
        ''' The base exports the helper's own table under the title "Summary" with the given
        ''' currency symbol. The helper is kept to look up the currency ordinal and the row types.
        ''' </summary>
        Public Sub New(ByVal summaryHelper As BaseReportSummary, ByVal p_currencySymbol As String)
            MyBase.New(summaryHelper.Table, "Summary", p_currencySymbol)
            Me.m_summaryHelper = summaryHelper
        End Sub
        Public Overrides Sub ExportToExcel_DataTable_ExportCell(ByVal sheet As WorkSheet, ByVal exCol As DataExportColumn,
        ByVal dr As DataRow)

            MyBase.ExportToExcel_DataTable_ExportCell(sheet, exCol, dr)

            ' Applies only to the currency column when its value is non-null. FormatCurrency uses
            ' two decimals, a leading zero and a minus sign rather than parentheses, so -0.5 shows
            ' with a minus sign as 0.50. Standard, SubTotal and Total rows each get their own
            ' style, and any other row type adds nothing here.
            If (m_summaryHelper.PosCurrencyValue = exCol.DataIndex) AndAlso Not dr.IsNull(exCol.DataIndex) Then
                m_summaryHelper.CurrentRow = dr

                If (m_summaryHelper.RowType = Unique.DTO.Table.BaseReportSummary.RowType.Standard) Then
                    sheet.AddCell(FormatCurrency(dr(exCol.DataIndex), 2, TriState.True, TriState.False, TriState.UseDefault), CellStyles.Normal_Currency_ForeColor_Black)
                Else
                    Select Case m_summaryHelper.RowType
                        Case Unique.DTO.Table.BaseReportSummary.RowType.SubTotal
                            sheet.AddCell(FormatCurrency(dr(exCol.DataIndex), 2, TriState.True, TriState.False, TriState.UseDefault), CellStyles.ReportSubTotal_Currency_Blue)
                        Case Unique.DTO.Table.BaseReportSummary.RowType.Total
                            sheet.AddCell(FormatCurrency(dr(exCol.DataIndex), 2, TriState.True, TriState.False, TriState.UseDefault), CellStyles.ReportTotal_Currency_Black)
                    End Select
                End If
            End If
        End Sub

#Region "EXPORT PDF"

        ''' <summary>
        ''' PDF text for the currency column is empty for DBNull and otherwise uses the same
        ''' two-decimal currency format; other columns use the base translation.
        ''' </summary>
        Protected Overrides Function ExportPDF_TranslateCellValue(ByVal exCol As DataExportColumn, ByVal drExport As DataRow) As String
            If m_summaryHelper.PosCurrencyValue = exCol.DataIndex Then
                If drExport.IsNull(exCol.DataIndex) Then
                    Return String.Empty
                Else
                    Return FormatCurrency(drExport(exCol.DataIndex), 2, TriState.True, TriState.False, TriState.UseDefault)
                End If
            Else
                Return MyBase.ExportPDF_TranslateCellValue(exCol, drExport)
            End If
        End Function

#End Region

#Region "EXPORT EXCEL BY COLUMN"

        Public Overrides Sub ExportToExcel_DataTable_ExportCellXLSX(cell As WorkSheet, dc As DataColumn, dr As DataRow, Optional doBold As Boolean = False, Optional doSubTotal As Boolean = False)

            'BZ#7772 - setting styles for money columns for grouped data
            If (m_summaryHelper.PosCurrencyValue = dc.Ordinal) Then

                m_summaryHelper.CurrentRow = dr

                ' RowType 0 leaves both flags as passed in. SubTotal sets doSubTotal and Total
                ' sets doBold before the base writes the cell.
                If (m_summaryHelper.RowType <> 0) Then

                    Select Case m_summaryHelper.RowType

                        Case Unique.DTO.Table.BaseReportSummary.RowType.SubTotal
                            doSubTotal = True
                        Case Unique.DTO.Table.BaseReportSummary.RowType.Total
                            doBold = True

                    End Select

                End If

            End If

            MyBase.ExportToExcel_DataTable_ExportCellXLSX(cell, dc, dr, doBold, doSubTotal)

        End Sub

#End Region

    End Class
End Namespace
