// Stands in for Infragistics.Excel (Infragistics' Excel workbook library): workbooks, worksheets,
// rows, columns, cells and cell formats, kept in memory and read/written by NPOI (.xls or .xlsx).
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using NPOI.XSSF.UserModel;

namespace Infragistics.Excel
{
    public enum WorkbookFormat { Excel97To2003, Excel2007 }
    public enum ExcelDefaultableBoolean { Default, True, False }
    public enum VerticalCellAlignment { Default, Top, Center, Bottom, Justify, Distributed }
    public enum HorizontalCellAlignment { Default, General, Left, Center, Right, Fill, Justify, CenterAcrossSelection, Distributed }
    public enum CellBorderLineStyle { Default, None, Thin, Medium, Dashed, Dotted, Thick, Double, Hair, MediumDashed, DashDot, MediumDashDot, DashDotDot, MediumDashDotDot, SlantedDashDot, OutlineDashed }
    public enum FillPatternStyle { Default, None, Solid, Gray50Percent, Gray75Percent, Gray25Percent }
    public enum FontUnderlineStyle { Default, None, Single, Double, SingleAccounting, DoubleAccounting }

    public class WorkbookFont
    {
        public string Name { get; set; }
        /// <summary>Font height in twips (1/20 point).</summary>
        public int Height { get; set; } = -1;
        public ExcelDefaultableBoolean Bold { get; set; }
        public ExcelDefaultableBoolean Italic { get; set; }
        public ExcelDefaultableBoolean Strikeout { get; set; }
        public FontUnderlineStyle UnderlineStyle { get; set; }
        public System.Drawing.Color Color { get; set; } = System.Drawing.Color.Empty;
        internal string Signature { get { return Name + "|" + Height + "|" + Bold + "|" + Italic + "|" + Strikeout + "|" + UnderlineStyle + "|" + Color.ToArgb(); } }
    }

    /// <summary>How a cell is shown: number format, font, alignment, fill and borders.</summary>
    public class WorksheetCellFormat
    {
        public string FormatString { get; set; } = "General";
        public WorkbookFont Font { get; } = new WorkbookFont();
        public ExcelDefaultableBoolean WrapText { get; set; }
        public VerticalCellAlignment VerticalAlignment { get; set; }
        public HorizontalCellAlignment Alignment { get; set; }
        public FillPatternStyle FillPattern { get; set; }
        public System.Drawing.Color FillPatternForegroundColor { get; set; } = System.Drawing.Color.Empty;
        public CellBorderLineStyle TopBorderStyle { get; set; }
        public CellBorderLineStyle BottomBorderStyle { get; set; }
        public CellBorderLineStyle LeftBorderStyle { get; set; }
        public CellBorderLineStyle RightBorderStyle { get; set; }
        public System.Drawing.Color TopBorderColor { get; set; } = System.Drawing.Color.Empty;
        public System.Drawing.Color BottomBorderColor { get; set; } = System.Drawing.Color.Empty;
        public System.Drawing.Color LeftBorderColor { get; set; } = System.Drawing.Color.Empty;
        public System.Drawing.Color RightBorderColor { get; set; } = System.Drawing.Color.Empty;
        public int Indent { get; set; }

        internal string Signature
        {
            get
            {
                // Border colours are left out of this key and NpoiWriter never writes them, so in
                // this stub they have no effect on the saved file.
                return string.Join("|", FormatString, Font.Signature, WrapText, VerticalAlignment, Alignment, FillPattern, FillPatternForegroundColor.ToArgb(),
                    TopBorderStyle, BottomBorderStyle, LeftBorderStyle, RightBorderStyle, Indent);
            }
        }
    }

    public class WorksheetCell
    {
        private WorksheetCellFormat cellFormat;
        internal WorksheetCell(WorksheetRow row, int columnIndex) { Row = row; ColumnIndex = columnIndex; }
        public WorksheetRow Row { get; }
        public Worksheet Worksheet { get { return Row.Worksheet; } }
        public int ColumnIndex { get; }
        public int RowIndex { get { return Row.Index; } }
        /// <summary>The value: a number, string, boolean or DateTime (null for empty).</summary>
        public object Value { get; set; }
        public WorksheetCellFormat CellFormat { get { return cellFormat ?? (cellFormat = new WorksheetCellFormat()); } }
        internal WorksheetCellFormat PeekFormat { get { return cellFormat; } }
    }

    public class WorksheetCellCollection : IEnumerable<WorksheetCell>
    {
        private readonly WorksheetRow row;
        private readonly SortedDictionary<int, WorksheetCell> cells = new SortedDictionary<int, WorksheetCell>();
        internal WorksheetCellCollection(WorksheetRow row) { this.row = row; }
        /// <summary>The cell at the column, made when first asked for.</summary>
        public WorksheetCell this[int columnIndex]
        {
            get
            {
                WorksheetCell cell;
                if (!cells.TryGetValue(columnIndex, out cell)) cells[columnIndex] = cell = new WorksheetCell(row, columnIndex);
                return cell;
            }
        }
        public int Count { get { return cells.Count; } }
        /// <summary>The cells that hold a value or a format, in column order.</summary>
        public IEnumerator<WorksheetCell> GetEnumerator() { return cells.Values.Where(c => c.Value != null || c.PeekFormat != null).ToList().GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class WorksheetRow
    {
        internal WorksheetRow(Worksheet worksheet, int index) { Worksheet = worksheet; Index = index; Cells = new WorksheetCellCollection(this); }
        public Worksheet Worksheet { get; }
        public int Index { get; }
        public WorksheetCellCollection Cells { get; }
        public int Height { get; set; } = -1;
        public bool Hidden { get; set; }
        public object GetCellValue(int columnIndex) { return Cells[columnIndex].Value; }
        public void SetCellValue(int columnIndex, object value) { Cells[columnIndex].Value = value; }
    }

    public class WorksheetRowCollection : IEnumerable<WorksheetRow>
    {
        private readonly Worksheet sheet;
        private readonly SortedDictionary<int, WorksheetRow> rows = new SortedDictionary<int, WorksheetRow>();
        internal WorksheetRowCollection(Worksheet sheet) { this.sheet = sheet; }
        /// <summary>The row at the index, made when first asked for.</summary>
        public WorksheetRow this[int index]
        {
            get
            {
                WorksheetRow row;
                if (!rows.TryGetValue(index, out row)) rows[index] = row = new WorksheetRow(sheet, index);
                return row;
            }
        }
        internal bool Has(int index) { return rows.ContainsKey(index); }
        public int Count { get { return rows.Count; } }
        /// <summary>The rows made so far, in order.</summary>
        public IEnumerator<WorksheetRow> GetEnumerator() { return rows.Values.ToList().GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class WorksheetColumn
    {
        internal WorksheetColumn(Worksheet sheet, int index) { Worksheet = sheet; Index = index; }
        public Worksheet Worksheet { get; }
        public int Index { get; }
        /// <summary>Width in 1/256 of a character; -1 for the default.</summary>
        public int Width { get; set; } = -1;
        public bool Hidden { get; set; }
        public WorksheetCellFormat CellFormat { get; } = new WorksheetCellFormat();
    }

    public class WorksheetColumnCollection : IEnumerable<WorksheetColumn>
    {
        private readonly Worksheet sheet;
        private readonly SortedDictionary<int, WorksheetColumn> columns = new SortedDictionary<int, WorksheetColumn>();
        internal WorksheetColumnCollection(Worksheet sheet) { this.sheet = sheet; }
        public WorksheetColumn this[int index]
        {
            get
            {
                WorksheetColumn c;
                if (!columns.TryGetValue(index, out c)) columns[index] = c = new WorksheetColumn(sheet, index);
                return c;
            }
        }
        public int Count { get { return columns.Count; } }
        public IEnumerator<WorksheetColumn> GetEnumerator() { return columns.Values.ToList().GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class WorksheetMergedCellsRegion
    {
        internal WorksheetMergedCellsRegion(Worksheet sheet, int firstRow, int firstColumn, int lastRow, int lastColumn)
        {
            Worksheet = sheet; FirstRow = firstRow; FirstColumn = firstColumn; LastRow = lastRow; LastColumn = lastColumn;
        }
        public Worksheet Worksheet { get; }
        public int FirstRow { get; }
        public int FirstColumn { get; }
        public int LastRow { get; }
        public int LastColumn { get; }
        /// <summary>The value of the region (kept in its top-left cell).</summary>
        public object Value { get { return Worksheet.Rows[FirstRow].Cells[FirstColumn].Value; } set { Worksheet.Rows[FirstRow].Cells[FirstColumn].Value = value; } }
        public WorksheetCellFormat CellFormat { get { return Worksheet.Rows[FirstRow].Cells[FirstColumn].CellFormat; } }
    }

    public class WorksheetMergedCellsRegionCollection : IEnumerable<WorksheetMergedCellsRegion>
    {
        private readonly Worksheet sheet;
        private readonly List<WorksheetMergedCellsRegion> regions = new List<WorksheetMergedCellsRegion>();
        internal WorksheetMergedCellsRegionCollection(Worksheet sheet) { this.sheet = sheet; }
        public int Count { get { return regions.Count; } }
        public WorksheetMergedCellsRegion this[int index] { get { return regions[index]; } }

        /// <summary>Merges a range of cells; ranges may not overlap.</summary>
        public WorksheetMergedCellsRegion Add(int firstRow, int firstColumn, int lastRow, int lastColumn)
        {
            if (regions.Any(r => r.FirstRow <= lastRow && firstRow <= r.LastRow && r.FirstColumn <= lastColumn && firstColumn <= r.LastColumn))
                throw new InvalidOperationException("The merged region overlaps another merged region.");
            WorksheetMergedCellsRegion region = new WorksheetMergedCellsRegion(sheet, firstRow, firstColumn, lastRow, lastColumn);
            regions.Add(region);
            return region;
        }

        public void Remove(WorksheetMergedCellsRegion region) { regions.Remove(region); }
        public void Clear() { regions.Clear(); }
        public IEnumerator<WorksheetMergedCellsRegion> GetEnumerator() { return regions.ToList().GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class Worksheet
    {
        internal Worksheet(Workbook workbook, string name)
        {
            Workbook = workbook;
            Name = name;
            Rows = new WorksheetRowCollection(this);
            Columns = new WorksheetColumnCollection(this);
            MergedCellsRegions = new WorksheetMergedCellsRegionCollection(this);
        }
        public Workbook Workbook { get; }
        public string Name { get; set; }
        public int Index { get { return Workbook.Worksheets.IndexOf(this); } }
        public WorksheetRowCollection Rows { get; }
        public WorksheetColumnCollection Columns { get; }
        public WorksheetMergedCellsRegionCollection MergedCellsRegions { get; }
        public WorksheetCell GetCell(int rowIndex, int columnIndex) { return Rows[rowIndex].Cells[columnIndex]; }
    }

    public class WorksheetCollection : IEnumerable<Worksheet>
    {
        private readonly Workbook workbook;
        private readonly List<Worksheet> sheets = new List<Worksheet>();
        internal WorksheetCollection(Workbook workbook) { this.workbook = workbook; }
        public int Count { get { return sheets.Count; } }
        public Worksheet this[int index] { get { return sheets[index]; } }
        public Worksheet this[string name]
        {
            get
            {
                Worksheet sheet = sheets.FirstOrDefault(s => string.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase));
                if (sheet == null) throw new KeyNotFoundException("No worksheet named " + name);
                return sheet;
            }
        }

        /// <summary>Adds a worksheet; the name must be 1-31 characters without : \ / ? * [ ] and unique.</summary>
        public Worksheet Add(string name)
        {
            if (string.IsNullOrEmpty(name) || name.Length > 31 || name.IndexOfAny(new[] { ':', '\\', '/', '?', '*', '[', ']' }) >= 0)
                throw new ArgumentException("Invalid worksheet name: " + name, nameof(name));
            if (Exists(name)) throw new ArgumentException("A worksheet named " + name + " already exists.", nameof(name));
            Worksheet sheet = new Worksheet(workbook, name);
            sheets.Add(sheet);
            return sheet;
        }

        public bool Exists(string name) { return sheets.Any(s => string.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase)); }
        public int IndexOf(Worksheet sheet) { return sheets.IndexOf(sheet); }
        public void Remove(Worksheet sheet) { sheets.Remove(sheet); }
        public void RemoveAt(int index) { sheets.RemoveAt(index); }
        public IEnumerator<Worksheet> GetEnumerator() { return sheets.ToList().GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>A workbook: its worksheets; Save writes it with NPOI (.xlsx as Excel 2007, otherwise Excel 97-2003).</summary>
    public class Workbook
    {
        public Workbook() : this(WorkbookFormat.Excel97To2003) { }
        public Workbook(WorkbookFormat format) { CurrentFormat = format; Worksheets = new WorksheetCollection(this); }

        public WorkbookFormat CurrentFormat { get; private set; }
        public WorksheetCollection Worksheets { get; }
        /// <summary>The default font height in twips (1/20 point).</summary>
        public int DefaultFontHeight { get; set; } = 200;
        /// <summary>Excel dates count from 1900 (false) or 1904 (true).</summary>
        public bool DateSystem1904 { get; set; }

        public void SetCurrentFormat(WorkbookFormat format) { CurrentFormat = format; }

        public void Save(string fileName)
        {
            if (Path.GetExtension(fileName).Equals(".xlsx", StringComparison.OrdinalIgnoreCase)) CurrentFormat = WorkbookFormat.Excel2007;
            using (FileStream stream = File.Create(fileName)) Save(stream);
        }

        public void Save(Stream stream)
        {
            IWorkbook book = CurrentFormat == WorkbookFormat.Excel2007 ? (IWorkbook)new XSSFWorkbook() : new HSSFWorkbook();
            NpoiWriter writer = new NpoiWriter(book, this);
            foreach (Worksheet sheet in Worksheets) writer.Write(sheet);
            if (Worksheets.Count == 0) book.CreateSheet("Sheet1");
            book.Write(stream, true);
        }

        /// <summary>Reads a workbook (.xls or .xlsx) with its sheets, values, number formats and merged regions.</summary>
        public static Workbook Load(string fileName)
        {
            using (FileStream stream = File.OpenRead(fileName)) return Load(stream);
        }

        /// <summary>
        /// This stub reads only sheet names, cell values, non-General number formats and merged
        /// regions; fonts, fills, borders, alignment, column widths, row heights and hidden rows or
        /// columns in the file are dropped, which Infragistics keeps.
        /// </summary>
        public static Workbook Load(Stream stream)
        {
            IWorkbook book = WorkbookFactory.Create(stream);
            Workbook result = new Workbook(book is XSSFWorkbook ? WorkbookFormat.Excel2007 : WorkbookFormat.Excel97To2003);
            // The 1904 date flag is read only from .xls files, so an .xlsx workbook always loads
            // with DateSystem1904 false here, unlike Infragistics.
            if (book is HSSFWorkbook hssf) result.DateSystem1904 = hssf.IsDate1904();
            for (int s = 0; s < book.NumberOfSheets; s++)
            {
                ISheet source = book.GetSheetAt(s);
                Worksheet sheet = result.Worksheets.Add(source.SheetName);
                for (int r = source.FirstRowNum; r <= source.LastRowNum; r++)
                {
                    IRow row = source.GetRow(r);
                    if (row == null) continue;
                    WorksheetRow target = sheet.Rows[r];
                    foreach (ICell cell in row.Cells)
                    {
                        object value = ReadValue(cell, cell.CellType);
                        if (value == null) continue;
                        WorksheetCell c = target.Cells[cell.ColumnIndex];
                        c.Value = value;
                        string format = cell.CellStyle?.GetDataFormatString();
                        if (!string.IsNullOrEmpty(format) && format != "General") c.CellFormat.FormatString = format;
                    }
                }
                for (int i = 0; i < source.NumMergedRegions; i++)
                {
                    CellRangeAddress a = source.GetMergedRegion(i);
                    sheet.MergedCellsRegions.Add(a.FirstRow, a.FirstColumn, a.LastRow, a.LastColumn);
                }
            }
            return result;
        }

        private static object ReadValue(ICell cell, CellType type)
        {
            switch (type)
            {
                case CellType.Numeric: return cell.NumericCellValue;
                case CellType.String: return cell.StringCellValue;
                case CellType.Boolean: return cell.BooleanCellValue;
                // A formula cell keeps only its cached result as a plain value, so unlike
                // Infragistics no formula survives loading; error cells give null and are skipped.
                case CellType.Formula: return ReadValue(cell, cell.CachedFormulaResultType);
                default: return null;
            }
        }
    }

    /// <summary>Writes the in-memory worksheets into an NPOI workbook, sharing styles and fonts.</summary>
    internal class NpoiWriter
    {
        private readonly IWorkbook book;
        private readonly Workbook source;
        private readonly Dictionary<string, ICellStyle> styles = new Dictionary<string, ICellStyle>();
        private readonly Dictionary<string, IFont> fonts = new Dictionary<string, IFont>();

        public NpoiWriter(IWorkbook book, Workbook source) { this.book = book; this.source = source; }

        public void Write(Worksheet sheet)
        {
            ISheet target = book.CreateSheet(sheet.Name);
            foreach (WorksheetColumn column in sheet.Columns)
            {
                if (column.Width >= 0) target.SetColumnWidth(column.Index, Math.Min(column.Width, 255 * 256));
                if (column.Hidden) target.SetColumnHidden(column.Index, true);
            }
            foreach (WorksheetRow row in sheet.Rows)
            {
                IRow r = target.CreateRow(row.Index);
                if (row.Height >= 0) r.Height = (short)row.Height;
                if (row.Hidden) r.ZeroHeight = true;
                foreach (WorksheetCell cell in row.Cells)
                {
                    ICell c = r.CreateCell(cell.ColumnIndex);
                    WriteValue(c, cell.Value);
                    WorksheetCellFormat format = cell.PeekFormat;
                    if (format != null || cell.Value is DateTime) c.CellStyle = Style(format, cell.Value is DateTime);
                }
            }
            foreach (WorksheetMergedCellsRegion region in sheet.MergedCellsRegions)
                target.AddMergedRegion(new CellRangeAddress(region.FirstRow, region.LastRow, region.FirstColumn, region.LastColumn));
        }

        private static void WriteValue(ICell cell, object value)
        {
            if (value == null || value is DBNull) return;
            if (value is DateTime d) { cell.SetCellValue(d); return; }
            if (value is bool b) { cell.SetCellValue(b); return; }
            if (value is string s) { cell.SetCellValue(s); return; }
            if (value is IConvertible && IsNumber(value)) { cell.SetCellValue(Convert.ToDouble(value)); return; }
            cell.SetCellValue(Convert.ToString(value));
        }

        private static bool IsNumber(object value)
        {
            return value is byte || value is sbyte || value is short || value is ushort || value is int || value is uint || value is long || value is ulong || value is float || value is double || value is decimal;
        }

        private ICellStyle Style(WorksheetCellFormat format, bool isDate)
        {
            string key = (format?.Signature ?? string.Empty) + "|" + isDate;
            ICellStyle style;
            if (styles.TryGetValue(key, out style)) return style;
            style = book.CreateCellStyle();
            string formatString = format?.FormatString;
            if (isDate && (string.IsNullOrEmpty(formatString) || formatString == "General")) formatString = "m/d/yyyy h:mm";
            if (!string.IsNullOrEmpty(formatString) && formatString != "General") style.DataFormat = book.CreateDataFormat().GetFormat(formatString);
            if (format != null)
            {
                style.WrapText = format.WrapText == ExcelDefaultableBoolean.True;
                // Distributed vertical alignment falls to Bottom, and Fill, CenterAcrossSelection
                // and Distributed horizontal alignment fall to General in this stub, where
                // Infragistics writes them as set.
                style.VerticalAlignment = format.VerticalAlignment == VerticalCellAlignment.Top ? VerticalAlignment.Top : format.VerticalAlignment == VerticalCellAlignment.Center ? VerticalAlignment.Center : format.VerticalAlignment == VerticalCellAlignment.Justify ? VerticalAlignment.Justify : VerticalAlignment.Bottom;
                style.Alignment = format.Alignment == HorizontalCellAlignment.Left ? HorizontalAlignment.Left : format.Alignment == HorizontalCellAlignment.Center ? HorizontalAlignment.Center : format.Alignment == HorizontalCellAlignment.Right ? HorizontalAlignment.Right : format.Alignment == HorizontalCellAlignment.Justify ? HorizontalAlignment.Justify : HorizontalAlignment.General;
                if (format.Indent > 0) style.Indention = (short)format.Indent;
                style.BorderTop = Border(format.TopBorderStyle);
                style.BorderBottom = Border(format.BottomBorderStyle);
                style.BorderLeft = Border(format.LeftBorderStyle);
                style.BorderRight = Border(format.RightBorderStyle);
                // Only a solid fill is written; the gray patterns write no fill, and the colour
                // goes through NearestIndex to the legacy palette even for .xlsx, which
                // Infragistics saves with its exact RGB.
                if (format.FillPattern == FillPatternStyle.Solid || (!format.FillPatternForegroundColor.IsEmpty && format.FillPattern == FillPatternStyle.Default))
                {
                    style.FillPattern = FillPattern.SolidForeground;
                    style.FillForegroundColor = NearestIndex(format.FillPatternForegroundColor);
                }
                style.SetFont(Font(format.Font));
            }
            styles[key] = style;
            return style;
        }

        private IFont Font(WorkbookFont f)
        {
            string key = f.Signature;
            IFont font;
            if (fonts.TryGetValue(key, out font)) return font;
            font = book.CreateFont();
            font.FontName = string.IsNullOrEmpty(f.Name) ? "Arial" : f.Name;
            font.FontHeight = f.Height > 0 ? f.Height : source.DefaultFontHeight;
            font.IsBold = f.Bold == ExcelDefaultableBoolean.True;
            font.IsItalic = f.Italic == ExcelDefaultableBoolean.True;
            font.IsStrikeout = f.Strikeout == ExcelDefaultableBoolean.True;
            // The accounting underline styles are written as no underline in this stub.
            font.Underline = f.UnderlineStyle == FontUnderlineStyle.Single ? FontUnderlineType.Single : f.UnderlineStyle == FontUnderlineStyle.Double ? FontUnderlineType.Double : FontUnderlineType.None;
            if (!f.Color.IsEmpty) font.Color = NearestIndex(f.Color);
            fonts[key] = font;
            return font;
        }

        private static BorderStyle Border(CellBorderLineStyle style)
        {
            switch (style)
            {
                case CellBorderLineStyle.Thin: return BorderStyle.Thin;
                case CellBorderLineStyle.Medium: return BorderStyle.Medium;
                case CellBorderLineStyle.Dashed: return BorderStyle.Dashed;
                case CellBorderLineStyle.OutlineDashed: return BorderStyle.Dashed;
                case CellBorderLineStyle.Dotted: return BorderStyle.Dotted;
                case CellBorderLineStyle.Thick: return BorderStyle.Thick;
                case CellBorderLineStyle.Double: return BorderStyle.Double;
                case CellBorderLineStyle.Hair: return BorderStyle.Hair;
                case CellBorderLineStyle.MediumDashed: return BorderStyle.MediumDashed;
                case CellBorderLineStyle.DashDot: return BorderStyle.DashDot;
                case CellBorderLineStyle.MediumDashDot: return BorderStyle.MediumDashDot;
                case CellBorderLineStyle.DashDotDot: return BorderStyle.DashDotDot;
                case CellBorderLineStyle.MediumDashDotDot: return BorderStyle.MediumDashDotDot;
                case CellBorderLineStyle.SlantedDashDot: return BorderStyle.SlantedDashDot;
                default: return BorderStyle.None;
            }
        }

        /// <summary>The index of the palette colour nearest to a colour.</summary>
        private short NearestIndex(System.Drawing.Color color)
        {
            short best = NPOI.HSSF.Util.HSSFColor.Black.Index;
            int bestDistance = int.MaxValue;
            foreach (KeyValuePair<int, NPOI.HSSF.Util.HSSFColor> pair in NPOI.HSSF.Util.HSSFColor.GetIndexHash())
            {
                byte[] rgb = pair.Value.GetTriplet();
                int d = (rgb[0] - color.R) * (rgb[0] - color.R) + (rgb[1] - color.G) * (rgb[1] - color.G) + (rgb[2] - color.B) * (rgb[2] - color.B);
                if (d < bestDistance) { bestDistance = d; best = (short)pair.Key; }
            }
            return best;
        }
    }
}

namespace Infragistics.Excel.CalcEngine
{
    /// <summary>Conversions of Excel calculation values.</summary>
    public class ExcelCalcValue
    {
        /// <summary>The DateTime of an Excel serial date in the workbook's date system.</summary>
        public static DateTime ExcelDateToDateTime(Workbook workbook, double excelDate)
        {
            bool use1904 = workbook != null && workbook.DateSystem1904;
            return NPOI.SS.UserModel.DateUtil.GetJavaDate(excelDate, use1904);
        }

        public static double DateTimeToExcelDate(Workbook workbook, DateTime date)
        {
            bool use1904 = workbook != null && workbook.DateSystem1904;
            return NPOI.SS.UserModel.DateUtil.GetExcelDate(date, use1904);
        }
    }
}
