/*
 * Contracts for XLSX export: a sink for progress messages, and a cell that gives its column, type,
 * value and text along with bold and subtotal flags.
 */
using System;
using Unique.CoreBase.Root.DAOCore;

namespace Unique.DataFile.XLSX.Export
{
    public interface IProgressIndicator
    {
        void ReportProgress(string message);
    }

    public interface IExportCellData
    {
        bool DoBold { get; set; }
        bool DoSubTotal { get; set; }
        string ColumnName { get; }
        Type DataType { get; }
        object GetValue();
        string GetText();
    }
}
