' Exports billing report tables to Excel and changes the formatting of rows that follow the first
' row with an empty description column. Both cell-export overrides watch each row's second column.
' Until an empty value appears, nothing changes. After that, every row is classed by its
' description as a duration row, a count row or neither. CreateCurrencyExportValue reads those
' flags, so a cell's flags are set by the override before its value is built. The separator flag
' is never cleared, so one instance carries its state through a single export pass.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.ExportBase

Namespace Helpers.Billing
Public Class BillingReportDatasetExport
    Inherits DatasetExportObject

    Public Sub New(dtBilling As DataTable, p_exportCaption As String, p_currencySymbol As String)
        MyBase.New(dtBilling, p_exportCaption, p_currencySymbol)
    End Sub


    Public Sub New(dsBilling As DataSet, p_exportCaption As String, p_currencySymbol As String)
        MyBase.New(dsBilling, p_exportCaption, p_currencySymbol, "")
    End Sub

    ''' <summary>
    ''' Holds the row checked last, so the empty-description test runs once per row instead of once
    ''' per cell.
    ''' </summary>
    Private m_lastRow As DataRow
    Private m_foundSubtotalSeparatorRow As Boolean
    Private m_isMinutesRow As Boolean
    Private m_isCountRow As Boolean

    Public Overrides Sub ExportToExcel_DataTable_ExportCell(sheet As DataFile.XLSX.Export.WorkSheet, exCol As DataExportColumn, dr As DataRow)
        ' Once this latch is set, later rows skip the separator test entirely.
        If Not m_foundSubtotalSeparatorRow Then
            If m_lastRow IsNot dr Then
                m_lastRow = dr
                If StringManip.ObjectToString(dr(1)) = String.Empty Then
                    m_foundSubtotalSeparatorRow = True
                    m_lastRow = Nothing
                End If
            End If

        End If
        ' Both flags are cleared first, so a row naming neither word falls back to base currency
        ' formatting. When both words appear, duration wins.
        If m_foundSubtotalSeparatorRow Then
            m_isMinutesRow = False
            m_isCountRow = False
            Dim rowDescr As String = StringManip.ObjectToString(dr(1))
            If InStr(rowDescr, "duration", CompareMethod.Text) > 0 Then
                m_isMinutesRow = True
            ElseIf InStr(rowDescr, "count", CompareMethod.Text) > 0 Then
                m_isCountRow = True
            End If
        End If

        MyBase.ExportToExcel_DataTable_ExportCell(sheet, exCol, dr)
    End Sub


    Protected Overrides Function CreateCurrencyExportValue(rawValue As Object) As DataFile.XLSX.Export.CurrencyExportResult

        Dim result As DataFile.XLSX.Export.CurrencyExportResult

        ' A count value becomes a plain integer when it converts. Otherwise the raw value is kept.
        ' Either way it never gets currency format.
        If m_isCountRow Then
            Dim converted As Integer? = ConvHelper.TryInteger(rawValue)
            result = New DataFile.XLSX.Export.CurrencyExportResult(If(converted.HasValue, converted.Value, rawValue))
            result.FormatAsCurrency = False


        ElseIf m_isMinutesRow Then

            ' The value is hours with a fraction. CType to Integer rounds rather than truncates,
            ' and negative minutes absorb the difference. For 1.75, hourInt is 2 and minutes is
            ' (1.75 - 2) * 60 = -15, and TimeSpan(0, 2, -15) is 1 hour 45 minutes.
            Dim doubleValue As Double = CType(rawValue, Double)
            Dim hourInt As Integer = CType(rawValue, Integer)
            Dim minutes As Integer = CType(((doubleValue - hourInt) * 60), Integer)
            Dim ts As New TimeSpan(0, hourInt, minutes)
            Dim str As String = DateTimeManip.TimeSpanToString(ts, True, False, True)

            ' The duration is written as text and never as currency.
            result = New DataFile.XLSX.Export.CurrencyExportResult(str)
            result.FormatAsCurrency = False

        Else

            ' Rows before the separator, and rows matching neither word, keep the base currency
            ' handling.
            result = MyBase.CreateCurrencyExportValue(rawValue)

        End If

        Return result
    End Function

    Public Overrides Sub ExportToExcel_DataTable_ExportCellXLSX(cell As DataFile.XLSX.Export.WorkSheet, dc As DataColumn, dr As DataRow, Optional doBold As Boolean = False, Optional doSubTotal As Boolean = False)
        If Not m_foundSubtotalSeparatorRow Then
            If m_lastRow IsNot dr Then
                m_lastRow = dr
                If StringManip.ObjectToString(dr(1)) = String.Empty Then
                    m_foundSubtotalSeparatorRow = True
                    m_lastRow = Nothing
                End If
            End If

        End If
        If m_foundSubtotalSeparatorRow Then
            m_isMinutesRow = False
            m_isCountRow = False
            Dim rowDescr As String = StringManip.ObjectToString(dr(1))
            If InStr(rowDescr, "duration", CompareMethod.Text) > 0 Then
                m_isMinutesRow = True
            ElseIf InStr(rowDescr, "count", CompareMethod.Text) > 3 Then
                m_isCountRow = True
            End If
        End If

        MyBase.ExportToExcel_DataTable_ExportCellXLSX(cell, dc, dr, doBold, doSubTotal)
    End Sub
End Class
End Namespace
