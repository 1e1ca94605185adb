using System.Collections.Generic;
using System.Data;
using System.Globalization;

namespace Unique.DataFile.XLSX.Reader
{
    /// <summary>
    /// Copies a sheet of an .xlsx file into a DataSet of one table of text columns. The first row
    /// (after RowsBeforeHeaderToSkip rows) is the heading: it gives each column its caption, and
    /// its name unless the heading cell is empty or repeats an earlier one, in which case the
    /// name is DefaultColumnNamePrefix and the column's one-based number.
    /// </summary>
    public class TransferToDataset
    {
        public TransferToDataset()
        {
            DefaultColumnNamePrefix = "Column";
        }

        /// <summary>
        /// Rows above the heading row, left out of the result.
        /// </summary>
        public int RowsBeforeHeaderToSkip { get; set; }

        public string DefaultColumnNamePrefix { get; set; }

        /// <summary>
        /// Reads the heading and up to rowCount rows after it (all of them when rowCount is null
        /// or not positive) from the zero-based sheet sheetNumber (the first sheet when null).
        /// Reading stops at the end of the sheet.
        /// </summary>
        public DataSet DoTransfer(string fullFilePath, int? rowCount, short? sheetNumber)
        {
            using (XLSXReader reader = new XLSXReader(fullFilePath))
            {
                reader.Open(sheetNumber);
                for (int i = 0; i < RowsBeforeHeaderToSkip; i++)
                {
                    if (!reader.NextRow())
                    {
                        break;
                    }
                }

                DataTable table = new DataTable("Sheet" + sheetNumber.GetValueOrDefault(0).ToString(CultureInfo.InvariantCulture));
                if (reader.NextRow())
                {
                    AddColumns(table, reader.CurrentValues);
                    int read = 0;
                    while ((!rowCount.HasValue || rowCount.Value <= 0 || read < rowCount.Value) && reader.NextRow())
                    {
                        AddRow(table, reader.CurrentValues);
                        read++;
                    }
                }

                DataSet result = new DataSet();
                result.Tables.Add(table);
                return result;
            }
        }

        private List<string> m_headings;

        /// <summary>
        /// Reads from an open reader: the heading from its current row (moving to the first row
        /// when none is read yet) on the first call, then up to rowCount rows (all when null or not
        /// positive) after it. Later calls on this instance keep that heading and go on with the
        /// following rows, so a sheet can be read in blocks until reader.EOF.
        /// </summary>
        public DataSet DoTransfer(XLSXReader reader, int? rowCount)
        {
            DataTable table = new DataTable("Sheet");
            if (m_headings == null)
            {
                if (reader.CurrentRowNumber == 0 && !reader.NextRow())
                {
                    m_headings = new List<string>();
                }
                else
                {
                    m_headings = new List<string>(reader.CurrentValues);
                }
            }
            AddColumns(table, m_headings);
            int read = 0;
            while ((!rowCount.HasValue || rowCount.Value <= 0 || read < rowCount.Value) && reader.NextRow())
            {
                AddRow(table, reader.CurrentValues);
                read++;
            }
            DataSet result = new DataSet();
            result.Tables.Add(table);
            return result;
        }

        private void AddColumns(DataTable table, List<string> headings)
        {
            for (int i = 0; i < headings.Count; i++)
            {
                AddColumn(table, headings[i]);
            }
        }

        private DataColumn AddColumn(DataTable table, string heading)
        {
            string name = heading;
            if (string.IsNullOrWhiteSpace(name) || table.Columns.Contains(name))
            {
                name = DefaultColumnNamePrefix + (table.Columns.Count + 1).ToString(CultureInfo.InvariantCulture);
            }
            DataColumn column = table.Columns.Add(name, typeof(string));
            if (!string.IsNullOrEmpty(heading))
            {
                column.Caption = heading;
            }
            return column;
        }

        /// <summary>
        /// A row longer than the heading adds columns for its extra cells.
        /// </summary>
        private void AddRow(DataTable table, List<string> values)
        {
            while (table.Columns.Count < values.Count)
            {
                AddColumn(table, string.Empty);
            }
            DataRow row = table.NewRow();
            for (int i = 0; i < values.Count; i++)
            {
                row[i] = values[i];
            }
            table.Rows.Add(row);
        }
    }
}
