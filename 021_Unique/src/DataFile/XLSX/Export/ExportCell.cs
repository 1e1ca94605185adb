using System;

namespace Unique.DataFile.XLSX.Export
{
    /// <summary>
    /// Writes one cell to the current row of a sheet, choosing the style from the cell's data type:
    /// decimals as currency (the foreign currency styles when the column name holds "FOREIGN", the
    /// summary styles when DoSubTotal is set), dates as dates, time spans as durations, other
    /// numbers as numbers, and everything else as text (bold when DoBold is set). An empty value
    /// leaves the cell empty.
    /// </summary>
    public static class ExportCell
    {
        public static void DoExport(WorkSheet sheet, IExportCellData cellData, IProgressIndicator progress)
        {
            object value = cellData.GetValue();
            if (value == null)
            {
                sheet.AddEmptyCell();
                return;
            }

            Type type = Nullable.GetUnderlyingType(cellData.DataType) ?? cellData.DataType;
            if (type == typeof(decimal))
            {
                bool isForeign = cellData.ColumnName.IndexOf("FOREIGN", StringComparison.OrdinalIgnoreCase) >= 0;
                CellStyles style = isForeign
                    ? (cellData.DoSubTotal ? CellStyles.ForeignCurrencySummary : CellStyles.ForeignCurrency)
                    : (cellData.DoSubTotal ? CellStyles.CurrencySummary : CellStyles.Currency);
                sheet.AddCellValue(value, style);
            }
            else if (type == typeof(DateTime))
            {
                sheet.AddCellValue(value, CellStyles.DateFormat);
            }
            else if (type == typeof(TimeSpan))
            {
                sheet.AddCellValue(value, CellStyles.HHMMSSFormat);
            }
            else if (type == typeof(double) || type == typeof(float))
            {
                sheet.AddCellValue(value, CellStyles.DecimalDigits);
            }
            else if (type == typeof(int) || type == typeof(long) || type == typeof(short) || type == typeof(byte))
            {
                sheet.AddCellValue(value, cellData.DoBold ? CellStyles.Bold : CellStyles.Data);
            }
            else
            {
                sheet.AddCell(cellData.GetText(), cellData.DoBold ? CellStyles.Bold : CellStyles.Data);
            }
        }
    }
}
