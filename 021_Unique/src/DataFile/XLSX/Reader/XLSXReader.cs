/*
 * Reads an .xlsx package (a zip, through Ionic.Zip) as text rows. The first call that needs the
 * workbook loads the sheet list, the shared string table and a flag per cell style saying whether
 * numbers in that style show a date. Open then streams one sheet's XML with an XmlReader and
 * always holds the next row element read from the file one step ahead. Because of that look-ahead,
 * NextRow can hand out an empty row for each row number the file leaves out. The header row, the
 * first row after RowsBeforeHeaderToSkip, is kept for TotalColumns and HeaderCell, and Dispose
 * closes the sheet reader, its stream and the zip.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Xml;
using Ionic.Zip;

namespace Unique.DataFile.XLSX.Reader
{
    /// <summary>
    /// A sheet of a workbook: its name and its zero-based position among the sheets.
    /// </summary>
    public class WorkSheetName
    {
        public WorkSheetName()
        {
        }

        public WorkSheetName(short sheetNumber, string sheetName)
        {
            SheetNumber = sheetNumber;
            SheetName = sheetName;
        }

        public string SheetName { get; set; }
        public short SheetNumber { get; set; }

        public override string ToString()
        {
            return SheetName;
        }
    }

    /// <summary>
    /// A cell of a sheet row: its zero-based column and its text.
    /// </summary>
    public class SheetCell
    {
        public SheetCell(int cellIndex, string value)
        {
            CellIndex = cellIndex;
            // A null value becomes an empty string, so Value and ToString never return null.
            Value = value ?? string.Empty;
        }

        public int CellIndex { get; private set; }
        public string Value { get; private set; }

        public object GetValue()
        {
            return Value;
        }

        public override string ToString()
        {
            return Value;
        }
    }

    /// <summary>
    /// A row of a sheet: its one-based row number and its non-empty cells.
    /// </summary>
    public class SheetRow
    {
        private readonly List<string> m_values;

        public SheetRow(int rowNumber, List<string> values)
        {
            RowNumber = rowNumber;
            // A null list is taken as a row without cells.
            m_values = values ?? new List<string>();
        }

        public int RowNumber { get; private set; }

        public IEnumerable<SheetCell> Cells
        {
            get
            {
                for (int i = 0; i < m_values.Count; i++)
                {
                    // Empty cells are skipped but keep their place in the count, so CellIndex
                    // stays the column; for values ["a", "", "c"] the cells are 0 and 2.
                    if (!string.IsNullOrEmpty(m_values[i]))
                    {
                        yield return new SheetCell(i, m_values[i]);
                    }
                }
            }
        }
    }

    /// <summary>
    /// Reads the rows of one sheet of an .xlsx file forward only: Open picks the sheet, NextRow
    /// moves to the next row and CurrentValues / ReadRow give its cells as text. Dates are given in
    /// the current culture's format, other numbers as stored. Rows missing from the file (empty
    /// rows) are returned as empty rows, so row positions are kept.
    /// </summary>
    public class XLSXReader : IDisposable
    {
        public const string CellSeparator = "\t";

        private const string MainNamespace = "http://schemas.openxmlformats.org/spreadsheetml/2006/main";
        private const string RelationshipNamespace = "http://schemas.openxmlformats.org/officeDocument/2006/relationships";

        private readonly string m_path;
        private ZipFile m_zip;
        /// <summary>
        /// Indexed by the number a cell with t="s" holds.
        /// </summary>
        private List<string> m_sharedStrings;
        /// <summary>
        /// One flag per xf element of cellXfs, in file order, so a cell's s attribute indexes it
        /// directly.
        /// </summary>
        private List<bool> m_dateStyles;
        /// <summary>
        /// Key is the sheet name and Value its zip entry path, in workbook order; the list position
        /// is the sheet number Open takes.
        /// </summary>
        private List<KeyValuePair<string, string>> m_sheets;

        private Stream m_sheetStream;
        private XmlReader m_sheetReader;
        /// <summary>
        /// The one-based number of the row last handed out; 0 after Open until NextRow moves.
        /// </summary>
        private int m_currentRowNumber;
        /// <summary>
        /// The row number of the look-ahead row read from the file, which can be ahead of the
        /// current row when the file skips rows.
        /// </summary>
        private int m_nextFileRowNumber;
        /// <summary>
        /// The look-ahead row's cells; null once the sheet data holds no more rows, which
        /// NextFileRow reads as the end.
        /// </summary>
        private List<string> m_nextFileRowValues;
        /// <summary>
        /// Starts empty so TotalColumns is 0 before any sheet is read.
        /// </summary>
        private List<string> m_headerValues = new List<string>();

        public XLSXReader(string theFullFilePath)
        {
            // Only the path is kept; the file is read the first time EnsureWorkbook runs.
            m_path = theFullFilePath;
        }

        /// <summary>
        /// True once NextRow has passed the last row of the sheet.
        /// </summary>
        public bool EOF { get; private set; }

        /// <summary>
        /// The cells of the current row, from column A to the last cell the row holds.
        /// </summary>
        public List<string> CurrentValues { get; private set; }

        /// <summary>
        /// The one-based row number of the current row in the sheet.
        /// </summary>
        public int CurrentRowNumber
        {
            get { return m_currentRowNumber; }
        }

        /// <summary>
        /// The number of columns of the header row (the first row after RowsBeforeHeaderToSkip), up to its last
        /// non-empty cell; 0 until NextRow has read the first row.
        /// </summary>
        public int TotalColumns
        {
            get { return m_headerValues.Count; }
        }

        /// <summary>
        /// The header row's cell at the zero-based column columnIndex (empty past its last cell).
        /// </summary>
        public SheetCell HeaderCell(int columnIndex)
        {
            return new SheetCell(columnIndex, columnIndex < m_headerValues.Count ? m_headerValues[columnIndex] : string.Empty);
        }

        /// <summary>
        /// The current row with its non-empty cells.
        /// </summary>
        public SheetRow CurrentRow
        {
            get { return new SheetRow(m_currentRowNumber, CurrentValues); }
        }

        public List<WorkSheetName> ListWorksheetNames()
        {
            // Positions here are the same zero-based numbers that Open takes.
            EnsureWorkbook();
            List<WorkSheetName> result = new List<WorkSheetName>();
            for (int i = 0; i < m_sheets.Count; i++)
            {
                result.Add(new WorkSheetName { SheetName = m_sheets[i].Key, SheetNumber = (short)i });
            }
            return result;
        }

        /// <summary>
        /// Opens the sheet at the zero-based position sheetNumber; null opens the first sheet.
        /// </summary>
        public void Open(short? sheetNumber = null)
        {
            EnsureWorkbook();
            // Any sheet already open is closed first, so Open can move to another sheet; all row
            // state is reset below.
            CloseSheet();
            // A null sheetNumber opens the sheet at position 0.
            int index = sheetNumber.GetValueOrDefault(0);
            if (index < 0 || index >= m_sheets.Count)
            {
                throw new ArgumentOutOfRangeException("sheetNumber", "The workbook " + Path.GetFileName(m_path) + " has no sheet number " + index + "; it has " + m_sheets.Count + " sheet(s).");
            }
            ZipEntry entry = FindEntry(m_sheets[index].Value);
            if (entry == null)
            {
                throw new InvalidDataException("The sheet " + m_sheets[index].Key + " is missing from " + Path.GetFileName(m_path) + ".");
            }
            m_sheetStream = entry.OpenReader();
            // With DtdProcessing.Prohibit, a sheet holding a DOCTYPE makes the reader throw.
            m_sheetReader = XmlReader.Create(m_sheetStream, new XmlReaderSettings { IgnoreWhitespace = false, DtdProcessing = DtdProcessing.Prohibit });
            m_currentRowNumber = 0;
            m_nextFileRowNumber = 0;
            m_nextFileRowValues = null;
            m_headerValues = new List<string>();
            CurrentValues = new List<string>();
            EOF = false;
            // Primes the look-ahead with the first row element, so the first NextFileRow can
            // compare its number with row 1.
            ReadNextFileRow();
        }

        /// <summary>
        /// Rows above the header row: the first NextRow after Open passes over them, so that the
        /// row it moves to is the header row (the one TotalColumns and HeaderCell describe).
        /// </summary>
        public int RowsBeforeHeaderToSkip { get; set; }

        /// <summary>
        /// Moves to the next row; false at the end of the sheet. The first call after Open moves
        /// past the RowsBeforeHeaderToSkip rows first.
        /// </summary>
        public bool NextRow()
        {
            // This holds only before the first row after Open, so the header rows are skipped
            // once; if the sheet ends while skipping, NextRow returns false.
            if (m_currentRowNumber == 0)
            {
                for (int i = 0; i < RowsBeforeHeaderToSkip; i++)
                {
                    if (!NextFileRow())
                    {
                        return false;
                    }
                }
            }
            return NextFileRow();
        }

        private bool NextFileRow()
        {
            // NextRow called without Open opens the first sheet.
            if (m_sheetReader == null)
            {
                Open();
            }
            // No look-ahead row means the sheet is done; every later call keeps returning false
            // with empty CurrentValues.
            if (m_nextFileRowValues == null)
            {
                EOF = true;
                CurrentValues = new List<string>();
                return false;
            }
            m_currentRowNumber++;
            // Example: the current row becomes 4 while the look-ahead row is 6, so rows 4 and 5
            // come back empty and the call for row 6 takes the file's cells and reads the next
            // row.
            if (m_nextFileRowNumber > m_currentRowNumber)
            {
                // The file skips this row: it is empty.
                CurrentValues = new List<string>();
            }
            else
            {
                CurrentValues = m_nextFileRowValues;
                ReadNextFileRow();
            }
            // The header is taken as the row number passes RowsBeforeHeaderToSkip + 1. With 2 rows
            // skipped, row 3 is the header, and ["Id", "", "Name", "", ""] is trimmed to 3
            // columns.
            if (m_currentRowNumber == RowsBeforeHeaderToSkip + 1)
            {
                // FindLastIndex gives -1 for a row without values, so Take(0) leaves an empty
                // header.
                m_headerValues = CurrentValues.Take(CurrentValues.FindLastIndex(v => !string.IsNullOrEmpty(v)) + 1).ToList();
            }
            return true;
        }

        /// <summary>
        /// The current row's cells joined by tabs up to its last non-empty cell; an empty string
        /// for a row without any value.
        /// </summary>
        public string ReadRow()
        {
            // Example: ["a", "", "b", ""] gives "a", a tab, a tab and "b"; the trailing empty cell
            // is dropped.
            int last = CurrentValues.FindLastIndex(v => !string.IsNullOrEmpty(v));
            if (last < 0)
            {
                return string.Empty;
            }
            return string.Join(CellSeparator, CurrentValues.Take(last + 1));
        }

        #region Sheet rows

        private void ReadNextFileRow()
        {
            // Cleared first, so reaching the end of sheetData or of the document leaves null,
            // which marks the end.
            m_nextFileRowValues = null;
            while (m_sheetReader.Read())
            {
                if (m_sheetReader.NodeType == XmlNodeType.Element && m_sheetReader.LocalName == "row")
                {
                    int rowNumber;
                    string r = m_sheetReader.GetAttribute("r");
                    if (!int.TryParse(r, NumberStyles.Integer, CultureInfo.InvariantCulture, out rowNumber))
                    {
                        // A row without a readable r attribute is taken as the one after the
                        // previous row from the file.
                        rowNumber = m_nextFileRowNumber + 1;
                    }
                    // A number not above the current row, out of order or repeated, is moved to
                    // the next row, so the row numbers handed out only go up.
                    m_nextFileRowNumber = Math.Max(rowNumber, m_currentRowNumber + 1);
                    m_nextFileRowValues = ReadRowCells();
                    return;
                }
                // Rows are only looked for up to the end of sheetData.
                if (m_sheetReader.NodeType == XmlNodeType.EndElement && m_sheetReader.LocalName == "sheetData")
                {
                    return;
                }
            }
        }

        private List<string> ReadRowCells()
        {
            List<string> values = new List<string>();
            // A self-closed row element must not be read into: Read would move past it into the
            // next element, whose contents would be taken as this row's cells.
            if (m_sheetReader.IsEmptyElement)
            {
                return values;
            }
            // The row's own end element is the EndElement at this depth; the cells' inner elements
            // are deeper.
            int depth = m_sheetReader.Depth;
            while (m_sheetReader.Read())
            {
                if (m_sheetReader.NodeType == XmlNodeType.EndElement && m_sheetReader.Depth == depth)
                {
                    break;
                }
                if (m_sheetReader.NodeType == XmlNodeType.Element && m_sheetReader.LocalName == "c")
                {
                    // The column comes from the letters of the cell reference; a cell without one
                    // goes right after the cells already held.
                    int column = ColumnIndex(m_sheetReader.GetAttribute("r"), values.Count);
                    string type = m_sheetReader.GetAttribute("t");
                    string style = m_sheetReader.GetAttribute("s");
                    string value = ReadCellValue(type, style);
                    // Gaps are filled with empty strings, so cells at A and D give ["a", "", "",
                    // "d"]; a cell whose column is already filled overwrites it.
                    while (values.Count < column)
                    {
                        values.Add(string.Empty);
                    }
                    if (values.Count == column)
                    {
                        values.Add(value);
                    }
                    else
                    {
                        values[column] = value;
                    }
                }
            }
            return values;
        }

        private string ReadCellValue(string type, string style)
        {
            // A self-closed cell has no value and must not be read into, for the same reason as an
            // empty row.
            if (m_sheetReader.IsEmptyElement)
            {
                return string.Empty;
            }
            int depth = m_sheetReader.Depth;
            string raw = null;
            StringBuilder inline = null;
            while (m_sheetReader.Read())
            {
                if (m_sheetReader.NodeType == XmlNodeType.EndElement && m_sheetReader.Depth == depth)
                {
                    break;
                }
                if (m_sheetReader.NodeType != XmlNodeType.Element)
                {
                    continue;
                }
                if (m_sheetReader.LocalName == "v")
                {
                    // ReadElementContentAsString leaves the reader after the v element, possibly
                    // on the cell's own end element. Without this check, the next Read would step
                    // past the cell's end and run into the following cells.
                    raw = m_sheetReader.ReadElementContentAsString();
                    if (m_sheetReader.NodeType == XmlNodeType.EndElement && m_sheetReader.Depth == depth)
                    {
                        break;
                    }
                }
                else if (m_sheetReader.LocalName == "t")
                {
                    // Rich inline text has several t elements, and their texts are joined in
                    // order.
                    if (inline == null)
                    {
                        inline = new StringBuilder();
                    }
                    inline.Append(m_sheetReader.ReadElementContentAsString());
                    if (m_sheetReader.NodeType == XmlNodeType.EndElement && m_sheetReader.Depth == depth)
                    {
                        break;
                    }
                }
            }

            // The t attribute picks the reading: s is an index into the shared strings, and an
            // index that is bad or out of range gives an empty string. inlineStr gives the joined
            // t texts, b gives a boolean, and str and e give the raw text. A missing or other type
            // is read as a number.
            switch (type)
            {
                case "s":
                    {
                        int index;
                        if (int.TryParse(raw, NumberStyles.Integer, CultureInfo.InvariantCulture, out index) && index >= 0 && index < m_sharedStrings.Count)
                        {
                            return m_sharedStrings[index];
                        }
                        return string.Empty;
                    }
                case "inlineStr":
                    return inline == null ? string.Empty : inline.ToString();
                case "b":
                    // Only a raw "1" reads as true; any other raw value, including none, gives
                    // bool.FalseString.
                    return raw == "1" ? bool.TrueString : bool.FalseString;
                case "str":
                case "e":
                    return raw ?? string.Empty;
                default:
                    return FormatNumber(raw, style);
            }
        }

        private string FormatNumber(string raw, string style)
        {
            // A cell without a v element gives an empty string, whatever its style.
            if (string.IsNullOrEmpty(raw))
            {
                return string.Empty;
            }
            int styleIndex;
            double number;
            // A number is shown as a date only when its style index is in range and flagged as a
            // date and its text parses invariantly. The bounds keep it inside the range
            // DateTime.FromOADate accepts; any other case returns the stored text unchanged.
            if (int.TryParse(style, NumberStyles.Integer, CultureInfo.InvariantCulture, out styleIndex)
                && styleIndex >= 0 && styleIndex < m_dateStyles.Count && m_dateStyles[styleIndex]
                && double.TryParse(raw, NumberStyles.Float, CultureInfo.InvariantCulture, out number)
                && number > -657435.0 && number < 2958466.0)
            {
                DateTime date = DateTime.FromOADate(number);
                // A time of day alone (no date part) is given as a time.
                if (number < 1.0 && number >= 0.0)
                {
                    return date.ToString("T", CultureInfo.CurrentCulture);
                }
                // A whole number gives a short date; a fraction adds the time, so a value ending
                // in .25 shows the date with 06:00:00.
                return date.TimeOfDay == TimeSpan.Zero ? date.ToString("d", CultureInfo.CurrentCulture) : date.ToString("G", CultureInfo.CurrentCulture);
            }
            return raw;
        }

        /// <summary>
        /// The zero-based column of a cell reference such as "C7"; without a reference, the next
        /// column.
        /// </summary>
        private static int ColumnIndex(string reference, int nextColumn)
        {
            // A null or empty reference takes nextColumn.
            if (string.IsNullOrEmpty(reference))
            {
                return nextColumn;
            }
            int column = 0;
            foreach (char c in reference)
            {
                if (c >= 'A' && c <= 'Z')
                {
                    // Letters are read as base-26 digits until the first non-letter: "C7" gives 3,
                    // so column 2, and "AB12" gives 1 * 26 + 2 = 28, so column 27.
                    column = column * 26 + (c - 'A' + 1);
                }
                else if (c >= 'a' && c <= 'z')
                {
                    column = column * 26 + (c - 'a' + 1);
                }
                else
                {
                    break;
                }
            }
            // A reference that starts without a letter gives 0 here and falls back to nextColumn.
            return column == 0 ? nextColumn : column - 1;
        }

        #endregion

        #region Workbook parts

        private void EnsureWorkbook()
        {
            // The workbook is loaded once; later calls reuse the open zip and its tables.
            if (m_zip != null)
            {
                return;
            }
            if (!File.Exists(m_path))
            {
                throw new FileNotFoundException("The file, '" + m_path + "' was not found.", m_path);
            }
            m_zip = ZipFile.Read(m_path);
            // Sheets are loaded first and throw for a file without xl/workbook.xml. A missing
            // shared string or style part leaves an empty table, so s cells read empty and no
            // number is shown as a date.
            LoadSheets();
            LoadSharedStrings();
            LoadDateStyles();
        }

        private ZipEntry FindEntry(string name)
        {
            // Entry names are matched ignoring case, with backslashes read as slashes and a
            // leading slash dropped from the wanted name.
            string wanted = name.TrimStart('/');
            return m_zip.Entries.FirstOrDefault(e => string.Equals(e.FileName.Replace('\\', '/'), wanted, StringComparison.OrdinalIgnoreCase));
        }

        private XmlDocument LoadPart(string name)
        {
            ZipEntry entry = FindEntry(name);
            if (entry == null)
            {
                // A missing part gives null; each caller decides whether that is an error.
                return null;
            }
            XmlDocument document = new XmlDocument();
            using (Stream stream = entry.OpenReader())
            {
                document.Load(stream);
            }
            return document;
        }

        private void LoadSheets()
        {
            XmlDocument workbook = LoadPart("xl/workbook.xml");
            if (workbook == null)
            {
                throw new InvalidDataException(Path.GetFileName(m_path) + " is not an xlsx workbook.");
            }
            Dictionary<string, string> targets = new Dictionary<string, string>(StringComparer.Ordinal);
            XmlDocument rels = LoadPart("xl/_rels/workbook.xml.rels");
            if (rels != null)
            {
                foreach (XmlElement rel in rels.GetElementsByTagName("Relationship"))
                {
                    string target = rel.GetAttribute("Target");
                    // Targets are relative to xl/ unless they start at the package root.
                    target = target.StartsWith("/", StringComparison.Ordinal) ? target.TrimStart('/') : "xl/" + target;
                    // With a repeated Id the last relationship wins.
                    targets[rel.GetAttribute("Id")] = target;
                }
            }
            m_sheets = new List<KeyValuePair<string, string>>();
            int position = 0;
            // Sheets are listed in document order; position is one-based and only used for the
            // fallback path.
            foreach (XmlElement sheet in workbook.GetElementsByTagName("sheet", MainNamespace))
            {
                position++;
                string id = sheet.GetAttribute("id", RelationshipNamespace);
                string target;
                if (!targets.TryGetValue(id, out target))
                {
                    // A sheet whose relationship id is not found is looked for by position, so the
                    // third sheet is looked for at xl/worksheets/sheet3.xml; if that entry is
                    // missing, Open throws.
                    target = "xl/worksheets/sheet" + position.ToString(CultureInfo.InvariantCulture) + ".xml";
                }
                m_sheets.Add(new KeyValuePair<string, string>(sheet.GetAttribute("name"), target));
            }
        }

        private void LoadSharedStrings()
        {
            m_sharedStrings = new List<string>();
            XmlDocument shared = LoadPart("xl/sharedStrings.xml");
            if (shared == null)
            {
                return;
            }
            // Each si element in order is one shared string, so its position is the index cells
            // hold.
            foreach (XmlElement item in shared.GetElementsByTagName("si", MainNamespace))
            {
                StringBuilder text = new StringBuilder();
                // Plain text is one t element; rich text is several runs, each with its own t.
                // Phonetic runs (rPh) are not part of the value.
                foreach (XmlElement t in item.GetElementsByTagName("t", MainNamespace))
                {
                    // A t element inside a phonetic run is skipped, so only the displayed text is
                    // kept.
                    if (t.ParentNode != null && t.ParentNode.LocalName == "rPh")
                    {
                        continue;
                    }
                    text.Append(t.InnerText);
                }
                m_sharedStrings.Add(text.ToString());
            }
        }

        private void LoadDateStyles()
        {
            m_dateStyles = new List<bool>();
            XmlDocument styles = LoadPart("xl/styles.xml");
            if (styles == null)
            {
                return;
            }
            // Custom formats by id; an id defined here is judged by its format code, not by the
            // built-in id ranges.
            Dictionary<int, string> customFormats = new Dictionary<int, string>();
            foreach (XmlElement format in styles.GetElementsByTagName("numFmt", MainNamespace))
            {
                int id;
                if (int.TryParse(format.GetAttribute("numFmtId"), NumberStyles.Integer, CultureInfo.InvariantCulture, out id))
                {
                    customFormats[id] = format.GetAttribute("formatCode");
                }
            }
            XmlNodeList cellXfs = styles.GetElementsByTagName("cellXfs", MainNamespace);
            if (cellXfs.Count == 0)
            {
                return;
            }
            // Only the first cellXfs is read, and each xf adds one flag in order, keeping the list
            // index equal to the style number cells use.
            foreach (XmlNode node in cellXfs[0].ChildNodes)
            {
                XmlElement xf = node as XmlElement;
                if (xf == null || xf.LocalName != "xf")
                {
                    continue;
                }
                int formatId;
                // An unreadable numFmtId leaves formatId 0, which is neither custom nor a built-in
                // date format here.
                int.TryParse(xf.GetAttribute("numFmtId"), NumberStyles.Integer, CultureInfo.InvariantCulture, out formatId);
                string code;
                m_dateStyles.Add(customFormats.TryGetValue(formatId, out code) ? IsDateFormatCode(code) : IsBuiltInDateFormat(formatId));
            }
        }

        private static bool IsBuiltInDateFormat(int formatId)
        {
            // Built-in ids 14 to 22 and 45 to 47 are counted as date or time formats; any other
            // built-in id is a number.
            return (formatId >= 14 && formatId <= 22) || (formatId >= 45 && formatId <= 47);
        }

        /// <summary>
        /// A custom format shows a date or time when it has d, m, y, h or s outside quotes, escapes
        /// and brackets (so "[Red]0.00" and "0.00\"m\"" are numbers, "[h]:mm" a time).
        /// </summary>
        private static bool IsDateFormatCode(string code)
        {
            if (string.IsNullOrEmpty(code))
            {
                return false;
            }
            bool inQuotes = false;
            bool inBrackets = false;
            for (int i = 0; i < code.Length; i++)
            {
                char c = code[i];
                if (c == '"')
                {
                    // Quotes switch literal text on and off, and nothing inside quotes counts as a
                    // date letter.
                    inQuotes = !inQuotes;
                    continue;
                }
                if (inQuotes)
                {
                    continue;
                }
                if (c == '\\' || c == '_' || c == '*')
                {
                    // A backslash, underscore or star applies to the next character, so that
                    // character is skipped; for example, 0\m stays a number.
                    i++;
                    continue;
                }
                // A bracket such as [Red] is passed over up to its closing bracket, but one
                // starting with h, m or s is elapsed time.
                if (c == '[')
                {
                    inBrackets = true;
                    // Elapsed time such as [h] or [mm] is a time format.
                    if (i + 1 < code.Length && "hHmMsS".IndexOf(code[i + 1]) >= 0)
                    {
                        return true;
                    }
                    continue;
                }
                if (c == ']')
                {
                    inBrackets = false;
                    continue;
                }
                // Any d, m, y, h or s outside quotes and brackets makes the format a date or time.
                if (!inBrackets && "dDmMyYhHsS".IndexOf(c) >= 0)
                {
                    return true;
                }
            }
            return false;
        }

        #endregion

        private void CloseSheet()
        {
            // The XmlReader is disposed before the zip entry stream it reads from, and both are
            // set to null so Open and Dispose can run again.
            if (m_sheetReader != null)
            {
                m_sheetReader.Dispose();
                m_sheetReader = null;
            }
            if (m_sheetStream != null)
            {
                m_sheetStream.Dispose();
                m_sheetStream = null;
            }
        }

        public void Dispose()
        {
            // The sheet is closed before the zip it was opened from is disposed.
            CloseSheet();
            if (m_zip != null)
            {
                m_zip.Dispose();
                m_zip = null;
            }
        }
    }
}
