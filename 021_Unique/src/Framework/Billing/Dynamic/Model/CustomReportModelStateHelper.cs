using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using Unique.DataFile.XLSX.Export;
using Unique.Framework.DataMask;
using Unique.Utilities;
using SectionStyle = Unique.DTO.Table.DynamicBillingCustomReportSection.SectionStyle;

namespace Unique.Framework.Billing.Dynamic.Model
{
    /// <summary>
    /// The data source indexes a custom report resolves its file, section and element sources
    /// through (keyed by the stored drop-down text).
    /// </summary>
    public class CustomReportSourceLookup
    {
        public Dictionary<string, DataSourceItem> FileInfo { get; set; }
        public Dictionary<string, DataSourceItem> Section { get; set; }
        public Dictionary<string, DataSourceItem> Element { get; set; }
    }

    /// <summary>One element (a column or value) of a custom report section.</summary>
    [Serializable]
    public class CustomReportElement
    {
        public Unique.DTO.Table.DynamicBillingCustomReportElement.DTOBasic Data { get; set; }
    }

    /// <summary>One section of a custom report with its elements, by position.</summary>
    [Serializable]
    public class CustomReportSection
    {
        public Unique.DTO.Table.DynamicBillingCustomReportSection.DTOBasic Data { get; set; }
        public List<CustomReportElement> Elements { get; } = new List<CustomReportElement>();
    }

    /// <summary>A custom report template: its record, its file name parts and its sections, by position.</summary>
    [Serializable]
    public class CustomReportModel
    {
        public Unique.DTO.Table.DynamicBillingCustomReportMain.DTOBasic Main { get; set; }
        public List<Unique.DTO.Table.DynamicBillingCustomReportFileInfo.DTOBasic> DTOFileList { get; } = new List<Unique.DTO.Table.DynamicBillingCustomReportFileInfo.DTOBasic>();
        public List<CustomReportSection> Sections { get; } = new List<CustomReportSection>();
    }

    /// <summary>
    /// Builds one custom billing report from the template that "BillingRun.SELECT.ReportTemplate"
    /// loaded into the model state, the grids' tables (by table name) and the source indexes: the
    /// file name from the template's file parts, and the report itself, written as a .txt and an
    /// .xlsx file of that name. Each value comes from the user's prompt answer, else from its data
    /// source: a special value, a run total, or a field of the section's current row or of the
    /// table that holds it; then the mask (items joined by |) and the replacement text apply.
    /// </summary>
    public class CustomReportModelStateHelper
    {
        private const string MaskSeparator = "|";
        private readonly Dictionary<Guid, string> promptValues = new Dictionary<Guid, string>();
        private readonly DataSet runData;
        private readonly Dictionary<string, object> specialValues;
        private readonly MaskDropdown masks = new MaskDropdown();
        /// <summary>The file being written, for the (File Name) sources.</summary>
        private string currentFile;
        /// <summary>The rows of the section being written, for "Report Tool: Row Count".</summary>
        private int currentRowCount;

        public CustomReportModelStateHelper(ModelState modelState, Dictionary<string, DataTable> reportData, CustomReportSourceLookup sourceLookup)
        {
            ModelState = modelState;
            ReportData = reportData;
            SourceLookup = sourceLookup;
            ReportModel = (modelState.HashTable["ReportModel"] as CustomReportModel) ?? new CustomReportModel();
            runData = (modelState.HashTable["DataSet"] as DataSet) ?? new DataSet();
            specialValues = (modelState.HashTable["SpecialValues"] as Dictionary<string, object>) ?? new Dictionary<string, object>();
        }

        public ModelState ModelState { get; private set; }
        public Dictionary<string, DataTable> ReportData { get; private set; }
        public CustomReportSourceLookup SourceLookup { get; private set; }

        /// <summary>The prompt table(s) the user fills in before the report is built.</summary>
        public DataSet DsPrompt { get; } = new DataSet();

        /// <summary>The template's files and sections.</summary>
        public CustomReportModel ReportModel { get; private set; }

        /// <summary>The value the user typed for a file or element, by its GUID (Nothing when none).</summary>
        [System.Runtime.CompilerServices.IndexerName("PromptValue")]
        public string this[Guid id]
        {
            get { return promptValues.TryGetValue(id, out var value) ? value : null; }
            set { promptValues[id] = value; }
        }

        /// <summary>The full path and name of the report file the user chose.</summary>
        public string FilePathAndName { get; set; }

        /// <summary>The folder of FilePathAndName.</summary>
        public string FilePathOnly
        {
            get { return string.IsNullOrEmpty(FilePathAndName) ? FilePathAndName : Path.GetDirectoryName(FilePathAndName); }
        }

        /// <summary>FilePathAndName with the given extension (".txt", ".xlsx").</summary>
        public string GetFilePathAndNameNewExtension(string extension)
        {
            return string.IsNullOrEmpty(FilePathAndName) ? FilePathAndName : Path.ChangeExtension(FilePathAndName, extension);
        }

        /// <summary>The value of a file name part: the user's answer, else its data source's value.</summary>
        public object GetFileDataFromSource(Unique.DTO.Table.DynamicBillingCustomReportFileInfo.DTOBasic file)
        {
            if (promptValues.TryGetValue(file.GUID, out var typed)) return typed;
            return ResolveSource(file.DataSource, SourceLookup.FileInfo, null);
        }

        /// <summary>
        /// The value of an element for a row of its section's source (Nothing: the first record of
        /// the source's table): the user's answer, else its data source's value.
        /// </summary>
        public object GetElementDataFromSource(CustomReportElement element, object sourceRow)
        {
            if (promptValues.TryGetValue(element.Data.GUID, out var typed)) return typed;
            return ResolveSource(element.Data.ElementDataSource, SourceLookup.Element, sourceRow as DataRow);
        }

        /// <summary>
        /// The default file name: each file part by position, its literal text and then its masked
        /// value, with the characters a file name can't hold replaced by "_"; the report's name when
        /// the template has no parts.
        /// </summary>
        public string BuildFileName
        {
            get
            {
                var name = new StringBuilder();
                foreach (var file in ReportModel.DTOFileList.OrderBy(f => f.Position))
                    name.Append(file.Text).Append(ApplyMask(ValueToText(GetFileDataFromSource(file)), file.DataMask));
                string text = name.Length > 0 ? name.ToString() : ReportModel.Main?.ReportName ?? string.Empty;
                foreach (char invalid in Path.GetInvalidFileNameChars().Concat(new[] { '\\', '/', ':', '*', '?', '"', '<', '>', '|' }))
                    text = text.Replace(invalid, '_');
                return text;
            }
        }

        /// <summary>Writes the report as FilePathAndName's .txt and .xlsx files.</summary>
        public void BuildReport()
        {
            currentFile = GetFilePathAndNameNewExtension(".txt");
            File.WriteAllText(currentFile, BuildText());

            currentFile = GetFilePathAndNameNewExtension(".xlsx");
            var document = new Document();
            string sheetName = new string((ReportModel.Main?.ReportName ?? string.Empty).Where(c => ":\\/?*[]".IndexOf(c) < 0).Take(31).ToArray());
            WorkSheet sheet = document.AddSheet(sheetName, null);
            foreach (var section in ReportModel.Sections.OrderBy(s => s.Data.Position))
                WriteSection(sheet, section);
            document.Save(currentFile);
        }

        private string BuildText()
        {
            var text = new StringBuilder();
            foreach (var section in ReportModel.Sections.OrderBy(s => s.Data.Position))
            {
                var elements = section.Elements.OrderBy(e => e.Data.Position).ToList();
                List<DataRow> rows = SectionRows(section);
                if (!string.IsNullOrEmpty(section.Data.HeaderText)) text.AppendLine(section.Data.HeaderText);
                if ((SectionStyle)(section.Data.SectionStyle ?? 0) == SectionStyle.Raw_Text)
                {
                    // Raw text: prefix, heading, value and suffix of each element, all on one line
                    // unless a value breaks it.
                    foreach (DataRow row in rows)
                        foreach (var element in elements)
                            text.Append(element.Data.PrefixText).Append(element.Data.ElementHeading).Append(ElementText(element, row)).Append(element.Data.SuffixText);
                    if (text.Length > 0 && text[text.Length - 1] != '\n') text.AppendLine();
                }
                else
                {
                    text.AppendLine(string.Join("\t", elements.Select(e => e.Data.ElementHeading)));
                    foreach (DataRow row in rows)
                        text.AppendLine(string.Join("\t", elements.Select(e => e.Data.PrefixText + ElementText(e, row) + e.Data.SuffixText)));
                }
                for (int i = 0; i < (section.Data.BlankLinesAfterData ?? 0); i++) text.AppendLine();
            }
            return text.ToString();
        }

        private void WriteSection(WorkSheet sheet, CustomReportSection section)
        {
            var elements = section.Elements.OrderBy(e => e.Data.Position).ToList();
            List<DataRow> rows = SectionRows(section);
            if (!string.IsNullOrEmpty(section.Data.HeaderText))
            {
                sheet.AddCell(section.Data.HeaderText, CellStyles.Heading);
                sheet.FinishRow();
            }
            if ((SectionStyle)(section.Data.SectionStyle ?? 0) == SectionStyle.Raw_Text)
            {
                var raw = new StringBuilder();
                foreach (DataRow row in rows)
                    foreach (var element in elements)
                        raw.Append(element.Data.PrefixText).Append(element.Data.ElementHeading).Append(ElementText(element, row)).Append(element.Data.SuffixText);
                foreach (string line in raw.ToString().Replace("\r\n", "\n").TrimEnd('\n').Split('\n'))
                {
                    sheet.AddCell(line);
                    sheet.FinishRow();
                }
            }
            else
            {
                foreach (var element in elements) sheet.AddCell(element.Data.ElementHeading, CellStyles.Header);
                sheet.FinishRow();
                foreach (DataRow row in rows)
                {
                    foreach (var element in elements)
                    {
                        string text = ElementText(element, row);
                        if (string.IsNullOrEmpty(element.Data.PrefixText) && string.IsNullOrEmpty(element.Data.SuffixText))
                            sheet.AddCellValue(text, CellStyles.Data);
                        else
                            sheet.AddCell(element.Data.PrefixText + text + element.Data.SuffixText);
                    }
                    sheet.FinishRow();
                }
            }
            for (int i = 0; i < (section.Data.BlankLinesAfterData ?? 0); i++)
            {
                sheet.AddEmptyCell();
                sheet.FinishRow();
            }
        }

        /// <summary>
        /// The records a section writes: the rows of its source table, or one record (Nothing) when
        /// it has no table source.
        /// </summary>
        private List<DataRow> SectionRows(CustomReportSection section)
        {
            var rows = new List<DataRow>();
            string source = section.Data.SectionDataSource;
            if (!string.IsNullOrEmpty(source) && SourceLookup.Section.TryGetValue(source, out var item) && !string.IsNullOrEmpty(item.TableName))
            {
                DataTable table = FindTable(item.TableName);
                if (table != null) rows.AddRange(table.Rows.Cast<DataRow>());
            }
            else
            {
                rows.Add(null);
            }
            currentRowCount = rows.Count(r => r != null);
            return rows;
        }

        /// <summary>The element's value as text, masked, or its replacement text when that is empty.</summary>
        private string ElementText(CustomReportElement element, DataRow row)
        {
            string text = ApplyMask(ValueToText(GetElementDataFromSource(element, row)), element.Data.ElementDataMask);
            return string.IsNullOrEmpty(text) ? element.Data.ReplacementTextIfEmpty ?? string.Empty : text;
        }

        private object ResolveSource(string source, Dictionary<string, DataSourceItem> index, DataRow row)
        {
            if (string.IsNullOrEmpty(source)) return null;
            if (index == null || !index.TryGetValue(source, out var item))
                throw new UniqueException("The report's data source \"" + source + "\" is not known.");
            if (item.HasDefaultValue) return item.DefaultValue;
            if (string.IsNullOrEmpty(item.TableName))
            {
                switch (item.Name)
                {
                    case "(File Name)": return Path.GetFileName(currentFile ?? FilePathAndName);
                    case "(File Name - No Extension)": return Path.GetFileNameWithoutExtension(currentFile ?? FilePathAndName);
                    case "Report Tool: Row Count": return currentRowCount;
                    default: return specialValues.TryGetValue(item.Name, out var value) ? value : null;
                }
            }
            if (row != null && row.Table.TableName == item.TableName)
                return row.Table.Columns.Contains(item.FieldName) ? row[item.FieldName] : null;
            DataTable table = FindTable(item.TableName);
            if (table == null || table.Rows.Count == 0 || !table.Columns.Contains(item.FieldName)) return null;
            return table.Rows[0][item.FieldName];
        }

        /// <summary>A grid's table by name, else the run's table of that name.</summary>
        private DataTable FindTable(string tableName)
        {
            if (ReportData != null && ReportData.TryGetValue(tableName, out var table)) return table;
            return runData.Tables.Contains(tableName) ? runData.Tables[tableName] : null;
        }

        private string ApplyMask(string value, string mask)
        {
            if (string.IsNullOrWhiteSpace(mask)) return value;
            return masks.ApplyMask(value, masks.TranslateMask(mask, MaskSeparator));
        }

        private static string ValueToText(object value)
        {
            if (value == null || value is DBNull) return string.Empty;
            return Convert.ToString(value, CultureInfo.CurrentCulture);
        }
    }
}
