/*
 * Builds an .xlsx package from the sheets added to it and writes it out on Save. AddSheet checks
 * each name and appends a WorkSheet that callers then fill. Save renders each part as an XML
 * string and zips them together. The sheet number N is shared by several parts: the content-type
 * override, the workbook's sheetId and r:id, the relationship Id and the file name sheetN.xml must
 * all agree. StyleTable ties the two sides together: StylesXml writes one cell format per entry in
 * table order, and StyleIndex, handed to every sheet's ToXml, turns a cell's CellStyles value into
 * the position of that format.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using Ionic.Zip;
using Unique.DataFile.ExportBase;
using Unique.DataFile.ExportBase.Attributes;

namespace Unique.DataFile.XLSX.Export
{
    /// <summary>
    /// An .xlsx workbook built sheet by sheet and written by Save. The package is zipped by
    /// DotNetZip; the workbook, sheet and style parts are SpreadsheetML written here. Currency
    /// styles show LocalCurrencySymbol (the foreign ones ForeignCurrencySymbol), as set when Save
    /// runs.
    /// </summary>
    public class Document : IDocument
    {
        public Document()
        {
            // Starts empty; Save adds a default sheet when nothing else has been added.
            WorkSheets = new List<WorkSheet>();
        }

        public List<WorkSheet> WorkSheets { get; private set; }
        public string LocalCurrencySymbol { get; set; }
        public string ForeignCurrencySymbol { get; set; }

        /// <summary>
        /// Adds a sheet at the end. An empty name becomes "Sheet N" (N its position). A name longer
        /// than 31 characters, holding one of : \ / ? * [ ], or already used (ignoring case) throws
        /// ArgumentException, as Excel refuses such names.
        /// </summary>
        public WorkSheet AddSheet(string name, List<ColumnAttributes> columns)
        {
            // The number is the sheet's future position, so the third sheet added without a name
            // becomes "Sheet 3". If a sheet already carries that name, the duplicate check below
            // throws.
            if (string.IsNullOrEmpty(name)) name = "Sheet " + (WorkSheets.Count + 1);
            if (name.Length > 31 || name.IndexOfAny(new[] { ':', '\\', '/', '?', '*', '[', ']' }) >= 0)
                throw new ArgumentException("Invalid worksheet name: " + name, "name");
            // Names are compared ignoring case, so "Totals" and "TOTALS" cannot both be added.
            if (WorkSheets.Any(s => string.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase)))
                throw new ArgumentException("A worksheet named " + name + " already exists.", "name");
            var sheet = new WorkSheet(name, columns);
            WorkSheets.Add(sheet);
            return sheet;
        }

        public void Save(string filePath)
        {
            // FileMode.Create replaces any existing file at the path, and the stream is closed
            // when the zip has been written.
            using (var stream = new FileStream(filePath, FileMode.Create, FileAccess.Write))
                Save(stream);
        }

        public void Save(Stream outputStream)
        {
            // A workbook with no sheets would produce an empty sheets list, so a single default
            // sheet named "Sheet 1" is added first. That sheet then stays in WorkSheets after the
            // save.
            if (WorkSheets.Count == 0) AddSheet(null, null);
            using (var zip = new ZipFile())
            {
                // Every part needs a content type: .rels and .xml files get a default type, and
                // the workbook, styles and each sheet are overridden with their specific types.
                AddPart(zip, "[Content_Types].xml", ContentTypesXml());
                // The package root relationship points to xl/workbook.xml; without it Excel cannot
                // find the workbook.
                AddPart(zip, "_rels/.rels",
                    "<?xml version=\"1.0\" encoding=\"UTF-8\" standalone=\"yes\"?><Relationships xmlns=\"http://schemas.openxmlformats.org/package/2006/relationships\">" +
                    "<Relationship Id=\"rId1\" Type=\"http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument\" Target=\"xl/workbook.xml\"/></Relationships>");
                AddPart(zip, "xl/workbook.xml", WorkbookXml());
                AddPart(zip, "xl/_rels/workbook.xml.rels", WorkbookRelsXml());
                AddPart(zip, "xl/styles.xml", StylesXml());
                // Sheet i in the list becomes sheet(i+1).xml, matching the numbering used by
                // ContentTypesXml, WorkbookXml and WorkbookRelsXml. StyleIndex is passed as the
                // mapping from each cell's style to its cellXfs position.
                for (int i = 0; i < WorkSheets.Count; i++)
                    AddPart(zip, "xl/worksheets/sheet" + (i + 1) + ".xml", WorkSheets[i].ToXml(StyleIndex));
                zip.Save(outputStream);
            }
        }

        private static void AddPart(ZipFile zip, string name, string xml)
        {
            // Written as UTF-8 without a byte-order mark, matching the encoding each part's XML
            // declaration states.
            zip.AddEntry(name, new UTF8Encoding(false).GetBytes(xml));
        }

        private string ContentTypesXml()
        {
            var xml = new StringBuilder("<?xml version=\"1.0\" encoding=\"UTF-8\" standalone=\"yes\"?><Types xmlns=\"http://schemas.openxmlformats.org/package/2006/content-types\">");
            xml.Append("<Default Extension=\"rels\" ContentType=\"application/vnd.openxmlformats-package.relationships+xml\"/>");
            xml.Append("<Default Extension=\"xml\" ContentType=\"application/xml\"/>");
            xml.Append("<Override PartName=\"/xl/workbook.xml\" ContentType=\"application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml\"/>");
            xml.Append("<Override PartName=\"/xl/styles.xml\" ContentType=\"application/vnd.openxmlformats-officedocument.spreadsheetml.styles+xml\"/>");
            // One Override per sheet, numbered from 1 exactly as Save names the sheet files.
            for (int i = 1; i <= WorkSheets.Count; i++)
                xml.Append("<Override PartName=\"/xl/worksheets/sheet" + i + ".xml\" ContentType=\"application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml\"/>");
            return xml.Append("</Types>").ToString();
        }

        private string WorkbookXml()
        {
            var xml = new StringBuilder("<?xml version=\"1.0\" encoding=\"UTF-8\" standalone=\"yes\"?><workbook xmlns=\"http://schemas.openxmlformats.org/spreadsheetml/2006/main\" xmlns:r=\"http://schemas.openxmlformats.org/officeDocument/2006/relationships\"><sheets>");
            for (int i = 1; i <= WorkSheets.Count; i++)
                xml.AppendFormat("<sheet name=\"{0}\" sheetId=\"{1}\" r:id=\"rId{1}\"/>", XmlText(WorkSheets[i - 1].Name), i);
            return xml.Append("</sheets></workbook>").ToString();
        }

        private string WorkbookRelsXml()
        {
            var xml = new StringBuilder("<?xml version=\"1.0\" encoding=\"UTF-8\" standalone=\"yes\"?><Relationships xmlns=\"http://schemas.openxmlformats.org/package/2006/relationships\">");
            for (int i = 1; i <= WorkSheets.Count; i++)
                xml.AppendFormat("<Relationship Id=\"rId{0}\" Type=\"http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet\" Target=\"worksheets/sheet{0}.xml\"/>", i);
            // The styles relationship takes the next free Id after the sheets; with two sheets it
            // is rId3, so it never collides with a sheet's Id.
            xml.AppendFormat("<Relationship Id=\"rId{0}\" Type=\"http://schemas.openxmlformats.org/officeDocument/2006/relationships/styles\" Target=\"styles.xml\"/>", WorkSheets.Count + 1);
            return xml.Append("</Relationships>").ToString();
        }

        #region Styles

        // Fonts: 0 normal, 1 bold, 2 bold underlined, 3 bold blue, 4 Segoe UI, 5 Segoe UI bold,
        // 6 Segoe UI bold large. Fills: 0 none, 1 the gray125 Excel requires, 2 heading shade.
        // Borders: 0 none, 1 thin top, 2 thin all round, 3 thin top and double bottom.
        private const string Fonts =
            "<fonts count=\"7\"><font><sz val=\"11\"/><name val=\"Calibri\"/></font><font><b/><sz val=\"11\"/><name val=\"Calibri\"/></font>" +
            "<font><b/><u/><sz val=\"11\"/><name val=\"Calibri\"/></font><font><b/><sz val=\"11\"/><color rgb=\"FF0000FF\"/><name val=\"Calibri\"/></font>" +
            "<font><sz val=\"10\"/><name val=\"Segoe UI\"/></font><font><b/><sz val=\"10\"/><name val=\"Segoe UI\"/></font><font><b/><sz val=\"12\"/><name val=\"Segoe UI\"/></font></fonts>";
        /// <summary>
        /// The count attribute in each of these strings must match the number of elements it holds,
        /// because Style fields refer to entries by position.
        /// </summary>
        private const string Fills =
            "<fills count=\"3\"><fill><patternFill patternType=\"none\"/></fill><fill><patternFill patternType=\"gray125\"/></fill>" +
            "<fill><patternFill patternType=\"solid\"><fgColor rgb=\"FFDCE6F1\"/><bgColor indexed=\"64\"/></patternFill></fill></fills>";
        private const string Borders =
            "<borders count=\"4\"><border><left/><right/><top/><bottom/><diagonal/></border>" +
            "<border><left/><right/><top style=\"thin\"><color rgb=\"FFC0C0C0\"/></top><bottom/><diagonal/></border>" +
            "<border><left style=\"thin\"><color rgb=\"FFC0C0C0\"/></left><right style=\"thin\"><color rgb=\"FFC0C0C0\"/></right><top style=\"thin\"><color rgb=\"FFC0C0C0\"/></top><bottom style=\"thin\"><color rgb=\"FFC0C0C0\"/></bottom><diagonal/></border>" +
            "<border><left/><right/><top style=\"thin\"/><bottom style=\"double\"/><diagonal/></border></borders>";

        // Number formats: 0 general, 2 "0.00", 3 "#,##0", 4 "#,##0.00", 14 date, 46 "[h]:mm:ss";
        // 164 local currency, 165 foreign currency and 166 "[h]:mm" are defined in StylesXml.
        private const int Local = 164, Foreign = 165, HoursMinutes = 166;

        /// <summary>
        /// One cell format. Font, Fill and Border are positions in the Fonts, Fills and Borders
        /// strings; NumberFormat is a built-in or custom numFmtId. Horizontal and Vertical are
        /// written verbatim as alignment attributes.
        /// </summary>
        private class Style
        {
            public int Font, Fill, Border, NumberFormat;
            public bool Wrap;
            public string Horizontal, Vertical;
        }

        /// <summary>
        /// Short positional builder so each StyleTable entry fits on one line; the alignment
        /// arguments default to none.
        /// </summary>
        private static Style S(int font, int fill, int border, int numberFormat, bool wrap = false, string horizontal = null, string vertical = null)
        {
            return new Style { Font = font, Fill = fill, Border = border, NumberFormat = numberFormat, Wrap = wrap, Horizontal = horizontal, Vertical = vertical };
        }

        /// <summary>
        /// The cell formats by CellStyles name, in the order of the styles part (a cell's style
        /// index is its position here plus one; 0 is the plain default). The names are those the
        /// exporters write cells with.
        /// </summary>
        private static readonly List<KeyValuePair<string, Style>> StyleTable = new List<KeyValuePair<string, Style>>
        {
            new KeyValuePair<string, Style>("Data", S(0, 0, 0, 0)),
            new KeyValuePair<string, Style>("Header", S(1, 2, 2, 0)),
            new KeyValuePair<string, Style>("Currency", S(0, 0, 0, Local)),
            new KeyValuePair<string, Style>("CurrencySummary", S(1, 0, 1, Local)),
            new KeyValuePair<string, Style>("ForeignCurrency", S(0, 0, 0, Foreign)),
            new KeyValuePair<string, Style>("ForeignCurrencySummary", S(1, 0, 1, Foreign)),
            new KeyValuePair<string, Style>("HHMMFormat", S(0, 0, 0, HoursMinutes)),
            new KeyValuePair<string, Style>("DateFormat", S(0, 0, 0, 14)),
            new KeyValuePair<string, Style>("DecimalDigits", S(0, 0, 0, 2)),
            new KeyValuePair<string, Style>("HHMMSSFormat", S(0, 0, 0, 46)),
            new KeyValuePair<string, Style>("Bold", S(1, 0, 0, 0)),
            new KeyValuePair<string, Style>("SubDouble", S(1, 0, 3, 4)),
            new KeyValuePair<string, Style>("SegoeUIHeader", S(6, 0, 0, 0)),
            new KeyValuePair<string, Style>("StandardSegoeUI", S(4, 0, 0, 0)),
            new KeyValuePair<string, Style>("BoldSegoeUI", S(5, 0, 0, 0)),
            new KeyValuePair<string, Style>("BorderStandardSegoeUI", S(4, 0, 2, 0)),
            new KeyValuePair<string, Style>("CurrencySummary2", S(1, 0, 3, Local)),
            new KeyValuePair<string, Style>("ForeignCurrencySummary2", S(1, 0, 3, Foreign)),
            new KeyValuePair<string, Style>("SegoeUI_AR", S(4, 0, 0, 0, false, "right")),
            new KeyValuePair<string, Style>("TopBorderBoldSegoeUI", S(5, 0, 1, 0)),
            new KeyValuePair<string, Style>("WrappedText", S(0, 0, 0, 0, true, null, "top")),
            new KeyValuePair<string, Style>("Heading", S(1, 2, 2, 0)),
            new KeyValuePair<string, Style>("DataFile_HeadingRow", S(1, 2, 2, 0, true, null, "bottom")),
            new KeyValuePair<string, Style>("Heading_UserSpecified", S(1, 0, 0, 0)),
            new KeyValuePair<string, Style>("Heading_Text", S(1, 0, 0, 0)),
            new KeyValuePair<string, Style>("HeaderSimple", S(1, 0, 0, 0)),
            new KeyValuePair<string, Style>("BoldAndUnderline", S(2, 0, 0, 0)),
            new KeyValuePair<string, Style>("NormalTopBorder", S(0, 0, 1, 0)),
            new KeyValuePair<string, Style>("TotalFormatCurrency", S(0, 0, 1, 4)),
            new KeyValuePair<string, Style>("IntegerCount", S(0, 0, 0, 3)),
            new KeyValuePair<string, Style>("Time", S(0, 0, 0, 0, false, "right")),
            new KeyValuePair<string, Style>("CurrencySymbol", S(0, 0, 0, Local)),
            new KeyValuePair<string, Style>("CurrencySymbolSwitch", S(0, 0, 0, Local)),
            new KeyValuePair<string, Style>("CurrencySymbolNonHardCoded", S(0, 0, 0, Local)),
            new KeyValuePair<string, Style>("CurrencySymbolNonHardCodedForeign", S(0, 0, 1, Foreign)),
            new KeyValuePair<string, Style>("CurrencySymbolTopBorder", S(0, 0, 1, Local)),
            new KeyValuePair<string, Style>("CurrencyData", S(0, 0, 0, Local)),
            new KeyValuePair<string, Style>("TextWrap", S(0, 0, 0, 0, true, null, "top")),
            new KeyValuePair<string, Style>("DataWrapBottom", S(0, 0, 0, 0, true, null, "bottom")),
            new KeyValuePair<string, Style>("DataWrapSub", S(1, 0, 0, 0, true, null, "bottom")),
            new KeyValuePair<string, Style>("Normal_Currency_ForeColor_Black", S(0, 0, 0, 0, false, "right")),
            new KeyValuePair<string, Style>("ReportSubTotal_Currency_Blue", S(3, 0, 1, 0, false, "right")),
            new KeyValuePair<string, Style>("ReportTotal_Currency_Black", S(1, 0, 3, 0, false, "right")),
        };

        /// <summary>
        /// The styles-part index of a cell style; a style the table does not name, or none, is 0.
        /// </summary>
        internal static int StyleIndex(CellStyles? style)
        {
            // A cell with no style gets 0, and ToXml then writes no s attribute for it.
            if (!style.HasValue) return 0;
            string name = style.Value.ToString();
            // FindIndex gives -1 for an unknown name, so the result is 0, the default format.
            // "Data" is at position 0 and maps to 1; "Header" maps to 2. Inserting an entry shifts
            // the indexes of every entry after it, but saved files stay consistent because both
            // sides read the same table.
            return StyleTable.FindIndex(s => s.Key == name) + 1;
        }

        private string StylesXml()
        {
            // Without a LocalCurrencySymbol, the current culture's symbol is used.
            string local = CurrencyFormat(LocalCurrencySymbol ?? CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol);
            // The foreign symbol falls back first to the local one and then to the culture's, so
            // both formats show the same symbol unless ForeignCurrencySymbol is set.
            string foreign = CurrencyFormat(ForeignCurrencySymbol ?? LocalCurrencySymbol ?? CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol);
            var xml = new StringBuilder("<?xml version=\"1.0\" encoding=\"UTF-8\" standalone=\"yes\"?><styleSheet xmlns=\"http://schemas.openxmlformats.org/spreadsheetml/2006/main\">");
            // Both currency formats go through XmlText because their quote characters must become
            // &quot; inside the formatCode attribute.
            xml.AppendFormat("<numFmts count=\"3\"><numFmt numFmtId=\"{0}\" formatCode=\"{1}\"/><numFmt numFmtId=\"{2}\" formatCode=\"{3}\"/><numFmt numFmtId=\"{4}\" formatCode=\"[h]:mm\"/></numFmts>",
                Local, XmlText(local), Foreign, XmlText(foreign), HoursMinutes);
            xml.Append(Fonts).Append(Fills).Append(Borders);
            // A single master format; every cell format below refers to it with xfId 0.
            xml.Append("<cellStyleXfs count=\"1\"><xf numFmtId=\"0\" fontId=\"0\" fillId=\"0\" borderId=\"0\"/></cellStyleXfs>");
            // The count includes the leading default entry at position 0, so StyleTable entry k is
            // written at position k+1, as StyleIndex assumes.
            xml.AppendFormat("<cellXfs count=\"{0}\"><xf numFmtId=\"0\" fontId=\"0\" fillId=\"0\" borderId=\"0\" xfId=\"0\"/>", StyleTable.Count + 1);
            foreach (var entry in StyleTable)
            {
                Style s = entry.Value;
                xml.AppendFormat("<xf numFmtId=\"{0}\" fontId=\"{1}\" fillId=\"{2}\" borderId=\"{3}\" xfId=\"0\"", s.NumberFormat, s.Font, s.Fill, s.Border);
                // The apply flags are only written for parts that differ from the defaults, so
                // Excel uses the format's font, fill, border or number format instead of the
                // master's.
                xml.Append(s.NumberFormat != 0 ? " applyNumberFormat=\"1\"" : "").Append(s.Font != 0 ? " applyFont=\"1\"" : "")
                   .Append(s.Fill != 0 ? " applyFill=\"1\"" : "").Append(s.Border != 0 ? " applyBorder=\"1\"" : "");
                // An alignment needs a child element, so the xf tag is left open and closed after
                // it; otherwise it is self-closed.
                if (s.Wrap || s.Horizontal != null || s.Vertical != null)
                {
                    xml.Append(" applyAlignment=\"1\"><alignment");
                    if (s.Horizontal != null) xml.Append(" horizontal=\"" + s.Horizontal + "\"");
                    if (s.Vertical != null) xml.Append(" vertical=\"" + s.Vertical + "\"");
                    if (s.Wrap) xml.Append(" wrapText=\"1\"");
                    xml.Append("/></xf>");
                }
                else
                    xml.Append("/>");
            }
            // Only the built-in Normal cell style is declared, and it refers to the single master
            // format.
            xml.Append("</cellXfs><cellStyles count=\"1\"><cellStyle name=\"Normal\" xfId=\"0\" builtinId=\"0\"/></cellStyles></styleSheet>");
            return xml.ToString();
        }

        /// <summary>
        /// "$" gives "$"#,##0.00;-"$"#,##0.00.
        /// </summary>
        private static string CurrencyFormat(string symbol)
        {
            // Quotes inside the symbol are removed so they cannot end the quoted literal early; a
            // symbol of "A"B becomes "AB".
            string quoted = "\"" + symbol.Replace("\"", "") + "\"";
            // The second section, after the semicolon, is the format Excel uses for negative
            // values: -1234.5 with "$" shows as -$1,234.50.
            return quoted + "#,##0.00;-" + quoted + "#,##0.00";
        }

        #endregion

        /// <summary>
        /// Escapes text for XML and drops the control characters XML 1.0 does not allow (all below
        /// 32 except tab, line feed and carriage return).
        /// </summary>
        internal static string XmlText(string text)
        {
            // The capacity is only a starting size; escaped characters make the result longer.
            var result = new StringBuilder(text.Length);
            foreach (char ch in text)
            {
                switch (ch)
                {
                    case '&': result.Append("&amp;"); break;
                    case '<': result.Append("&lt;"); break;
                    case '>': result.Append("&gt;"); break;
                    // Apostrophes are passed through unescaped; every attribute written here is
                    // enclosed in double quotes.
                    case '"': result.Append("&quot;"); break;
                    default:
                        // Other characters below a space are dropped, because XML 1.0 does not
                        // allow them even when escaped, and a part containing one would not load.
                        if (ch >= ' ' || ch == '\t' || ch == '\n' || ch == '\r') result.Append(ch);
                        break;
                }
            }
            return result.ToString();
        }
    }
}
