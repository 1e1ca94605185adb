using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using Unique.DataFile.ExportBase.Attributes;

namespace Unique.DataFile.XLSX.Export
{
    /// <summary>
    /// One sheet of a Document. Rows are written one at a time: AddRow starts a row (its argument
    /// is the row's outline level, "0" to "7", or Nothing for none), AddCell/AddCellValue/
    /// AddEmptyCell append cells left to right, and FinishRow ends it. A cell added with no row
    /// started starts one.
    /// </summary>
    public class WorkSheet
    {
        internal class Cell
        {
            public string Text;
            public double? Number;
            public CellStyles? Style;
        }

        internal class Row
        {
            public int OutlineLevel;
            public readonly List<Cell> Cells = new List<Cell>();
        }

        internal readonly List<Row> Rows = new List<Row>();
        private Row m_currentRow;
        private List<ColumnAttributes> m_appliedColumns = new List<ColumnAttributes>();

        internal WorkSheet(string name, List<ColumnAttributes> columns)
        {
            Name = name;
            if (columns != null) AdjustColumnWidth(columns);
        }

        public string Name { get; private set; }

        /// <summary>
        /// The column widths asked for; Nothing until AdjustColumnWidth or
        /// ColumnWidthsForExportFromAmcGrid sets them.
        /// </summary>
        public List<ColumnAttributes> ColSettings { get; set; }

        internal IEnumerable<ColumnAttributes> AppliedColumns { get { return m_appliedColumns; } }

        public void AddRow(string outlineLevel = null)
        {
            if (m_currentRow != null) FinishRow();
            m_currentRow = new Row();
            int level;
            if (!string.IsNullOrEmpty(outlineLevel) && int.TryParse(outlineLevel, out level))
                m_currentRow.OutlineLevel = Math.Max(0, Math.Min(level, 7));
        }

        public void AddCell(string text, CellStyles style = CellStyles.Data)
        {
            CurrentRow.Cells.Add(new Cell { Text = text ?? string.Empty, Style = style });
        }

        /// <summary>
        /// Writes the value as a number: numbers as they are, dates as Excel date serials, time
        /// spans as fractions of a day, and text that parses as a number (invariant culture first,
        /// then the current one) as that number. Other text is written as text; Nothing and
        /// DBNull leave the cell empty with the style.
        /// </summary>
        public void AddCellValue(object value, CellStyles style)
        {
            var cell = new Cell { Style = style };
            if (value == null || value is DBNull)
            {
            }
            else if (value is DateTime)
                cell.Number = ((DateTime)value).ToOADate();
            else if (value is TimeSpan)
                cell.Number = ((TimeSpan)value).TotalDays;
            else if (value is string)
            {
                decimal parsed;
                string text = (string)value;
                if (decimal.TryParse(text, NumberStyles.Any, CultureInfo.InvariantCulture, out parsed) ||
                    decimal.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, out parsed))
                    cell.Number = (double)parsed;
                else
                    cell.Text = text;
            }
            else if (value is IConvertible)
                cell.Number = Convert.ToDouble(value, CultureInfo.InvariantCulture);
            else
                cell.Text = value.ToString();
            CurrentRow.Cells.Add(cell);
        }

        public void AddEmptyCell()
        {
            CurrentRow.Cells.Add(new Cell());
        }

        public void FinishRow()
        {
            Rows.Add(CurrentRow);
            m_currentRow = null;
        }

        /// <summary>
        /// With a list, that list becomes ColSettings; the widths of ColSettings are then the ones
        /// the sheet is saved with.
        /// </summary>
        public void AdjustColumnWidth(List<ColumnAttributes> columns = null)
        {
            if (columns != null) ColSettings = columns;
            m_appliedColumns = ColSettings == null ? new List<ColumnAttributes>() : new List<ColumnAttributes>(ColSettings);
        }

        /// <summary>
        /// The layout of a single record exported as a card: a caption column and a value column,
        /// both 35 wide.
        /// </summary>
        public void ColumnWidthsForExportFromAmcGrid()
        {
            ColSettings = new List<ColumnAttributes> { new ColumnAttributes(1, 2, 35) };
        }

        private Row CurrentRow
        {
            get
            {
                if (m_currentRow == null) AddRow();
                return m_currentRow;
            }
        }

        /// <summary>
        /// Column letters from a 1-based number: 1 is A, 27 is AA.
        /// </summary>
        internal static string ColumnName(int column)
        {
            var name = new StringBuilder();
            while (column > 0)
            {
                int rest = (column - 1) % 26;
                name.Insert(0, (char)('A' + rest));
                column = (column - rest - 1) / 26;
            }
            return name.ToString();
        }

        internal string ToXml(Func<CellStyles?, int> styleIndex)
        {
            var xml = new StringBuilder();
            xml.Append("<?xml version=\"1.0\" encoding=\"UTF-8\" standalone=\"yes\"?>");
            xml.Append("<worksheet xmlns=\"http://schemas.openxmlformats.org/spreadsheetml/2006/main\">");
            xml.Append("<sheetPr><outlinePr summaryBelow=\"0\"/></sheetPr>");
            int maxOutline = Rows.Count == 0 ? 0 : Rows.Max(r => r.OutlineLevel);
            xml.AppendFormat("<sheetFormatPr defaultRowHeight=\"15\"{0}/>", maxOutline > 0 ? " outlineLevelRow=\"" + maxOutline + "\"" : "");

            // Ranges are written in column order and may not overlap: a later range that overlaps an
            // earlier one is cut to the columns after it.
            var cols = new StringBuilder();
            int lastColumn = 0;
            foreach (var col in m_appliedColumns.Where(c => c != null).OrderBy(c => c.FirstColumn))
            {
                int first = Math.Max(col.FirstColumn, lastColumn + 1);
                if (first > col.LastColumn) continue;
                cols.AppendFormat(CultureInfo.InvariantCulture, "<col min=\"{0}\" max=\"{1}\" width=\"{2}\" customWidth=\"1\"/>", first, col.LastColumn, col.Width);
                lastColumn = col.LastColumn;
            }
            if (cols.Length > 0) xml.Append("<cols>").Append(cols).Append("</cols>");

            xml.Append("<sheetData>");
            for (int r = 0; r < Rows.Count; r++)
            {
                Row row = Rows[r];
                xml.AppendFormat("<row r=\"{0}\"{1}>", r + 1, row.OutlineLevel > 0 ? " outlineLevel=\"" + row.OutlineLevel + "\"" : "");
                for (int c = 0; c < row.Cells.Count; c++)
                {
                    Cell cell = row.Cells[c];
                    string reference = ColumnName(c + 1) + (r + 1);
                    int style = styleIndex(cell.Style);
                    string s = style > 0 ? " s=\"" + style + "\"" : "";
                    if (cell.Number.HasValue)
                        xml.AppendFormat(CultureInfo.InvariantCulture, "<c r=\"{0}\"{1}><v>{2}</v></c>", reference, s, cell.Number.Value.ToString("R", CultureInfo.InvariantCulture));
                    else if (!string.IsNullOrEmpty(cell.Text))
                        xml.AppendFormat("<c r=\"{0}\"{1} t=\"inlineStr\"><is><t xml:space=\"preserve\">{2}</t></is></c>", reference, s, Document.XmlText(cell.Text));
                    else if (style > 0)
                        xml.AppendFormat("<c r=\"{0}\"{1}/>", reference, s);
                }
                xml.Append("</row>");
            }
            xml.Append("</sheetData></worksheet>");
            return xml.ToString();
        }
    }
}
