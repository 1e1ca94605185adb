using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Text;

namespace Unique.DataFile.CSV.Reader
{
    /// <summary>
    /// A table read from a CSV file with the text of the lines it was read from.
    /// </summary>
    public class TableWithRawData
    {
        public DataTable Table { get; set; }
        public string RawData { get; set; }
    }

    /// <summary>
    /// Copies a comma separated file into a DataTable of text columns. Fields may be quoted with
    /// double quotes; inside quotes a doubled quote is a quote, and commas and line breaks are
    /// part of the field. With a heading row, its fields name the columns (and give their
    /// captions); otherwise, and for empty or repeated headings, the name is
    /// DefaultColumnNamePrefix and the column's one-based number.
    /// </summary>
    public class TransferToDataTable
    {
        public TransferToDataTable()
        {
            DefaultColumnNamePrefix = "Column";
            Delimiter = ',';
            Quote = '"';
            TrimmingOptions = ValueTrimmingOptions.None;
        }

        public string DefaultColumnNamePrefix { get; set; }
        public char Delimiter { get; set; }
        public char Quote { get; set; }
        public ValueTrimmingOptions TrimmingOptions { get; set; }

        /// <summary>
        /// Reads up to rowCount data rows (all of them when rowCount is null or not positive).
        /// Empty lines are skipped.
        /// </summary>
        public DataTable DoTransfer(string fullFilePath, int? rowCount, bool hasHeader)
        {
            return DoTransferWithRawData(fullFilePath, rowCount, hasHeader).Table;
        }

        /// <summary>
        /// As DoTransfer, also returning the text of the lines read (heading included), one per
        /// line.
        /// </summary>
        public TableWithRawData DoTransferWithRawData(string fullFilePath, int? rowCount, bool hasHeader)
        {
            DataTable table = new DataTable(Path.GetFileNameWithoutExtension(fullFilePath));
            StringBuilder raw = new StringBuilder();
            using (StreamReader reader = new StreamReader(fullFilePath, Encoding.UTF8, true))
            {
                bool headerPending = hasHeader;
                int read = 0;
                List<string> fields;
                while ((!rowCount.HasValue || rowCount.Value <= 0 || read < rowCount.Value) && (fields = ReadRecord(reader, raw)) != null)
                {
                    if (fields.Count == 1 && fields[0].Length == 0)
                    {
                        continue;
                    }
                    if (headerPending)
                    {
                        headerPending = false;
                        foreach (string heading in fields)
                        {
                            AddColumn(table, heading);
                        }
                        continue;
                    }
                    while (table.Columns.Count < fields.Count)
                    {
                        AddColumn(table, null);
                    }
                    DataRow row = table.NewRow();
                    for (int i = 0; i < fields.Count; i++)
                    {
                        row[i] = fields[i];
                    }
                    table.Rows.Add(row);
                    read++;
                }
            }
            return new TableWithRawData { Table = table, RawData = raw.ToString() };
        }

        private void AddColumn(DataTable table, string heading)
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
        }

        /// <summary>
        /// The fields of the next record, which spans more than one line when a quoted field holds
        /// a line break; null at the end of the file. The lines read are appended to raw.
        /// </summary>
        internal List<string> ReadRecord(TextReader reader, StringBuilder raw)
        {
            string line = reader.ReadLine();
            if (line == null)
            {
                return null;
            }
            raw.AppendLine(line);
            List<string> fields = new List<string>();
            StringBuilder field = new StringBuilder();
            bool quoted = false;
            bool wasQuoted = false;
            int i = 0;
            while (true)
            {
                if (i >= line.Length)
                {
                    if (quoted)
                    {
                        // The quoted field goes on on the next line.
                        string next = reader.ReadLine();
                        if (next == null)
                        {
                            break;
                        }
                        raw.AppendLine(next);
                        field.Append('\n');
                        line = next;
                        i = 0;
                        continue;
                    }
                    break;
                }
                char c = line[i];
                if (quoted)
                {
                    if (c == Quote)
                    {
                        if (i + 1 < line.Length && line[i + 1] == Quote)
                        {
                            field.Append(Quote);
                            i += 2;
                            continue;
                        }
                        quoted = false;
                    }
                    else
                    {
                        field.Append(c);
                    }
                }
                else if (c == Delimiter)
                {
                    fields.Add(Finish(field, wasQuoted));
                    field.Clear();
                    wasQuoted = false;
                }
                else if (c == Quote && field.ToString().Trim().Length == 0)
                {
                    field.Clear();
                    quoted = true;
                    wasQuoted = true;
                }
                else
                {
                    field.Append(c);
                }
                i++;
            }
            fields.Add(Finish(field, wasQuoted));
            return fields;
        }

        private string Finish(StringBuilder field, bool wasQuoted)
        {
            string value = field.ToString();
            ValueTrimmingOptions wanted = wasQuoted ? ValueTrimmingOptions.QuotedOnly : ValueTrimmingOptions.UnquotedOnly;
            if ((TrimmingOptions & wanted) != 0)
            {
                value = value.Trim();
            }
            return value;
        }
    }
}
