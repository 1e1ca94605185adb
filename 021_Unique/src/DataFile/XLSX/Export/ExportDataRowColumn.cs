using System;
using System.Data;

namespace Unique.DataFile.XLSX.Export
{
    /// <summary>
    /// The cell of one data row in one column, as ExportCell writes it.
    /// </summary>
    public class ExportDataRowColumn : IExportCellData
    {
        private readonly DataRow m_row;
        private readonly DataColumn m_column;

        public ExportDataRowColumn(DataRow row, DataColumn column)
        {
            m_row = row;
            m_column = column;
        }

        public bool DoBold { get; set; }
        public bool DoSubTotal { get; set; }
        public string ColumnName { get { return m_column.ColumnName; } }
        public Type DataType { get { return m_column.DataType; } }

        /// <summary>
        /// DBNull is returned as null.
        /// </summary>
        public object GetValue()
        {
            object value = m_row[m_column];
            return value == DBNull.Value ? null : value;
        }

        public string GetText()
        {
            return m_row[m_column].ToString();
        }
    }
}
