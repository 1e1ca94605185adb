// Stand-in for the dynamic billing engine's custom report builder (001 DynamicBillingCustomReportBuilder,
// FrmPromptForData): reading a custom report template into its files, sections and elements, taking
// each value from the loaded grids through the data source indexes, and writing the report files
// (.txt / .xlsx). No part holds that engine. The model classes keep what they are given; the
// template is not read (the report has no files or sections, so nothing is prompted for), and
// building the file name or the report throws "... is not part of this build".
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using Unique.Utilities;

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
    public class CustomReportElement
    {
        public Unique.DTO.Table.DynamicBillingCustomReportElement.DTOBasic Data { get; set; }
    }

    /// <summary>One section of a custom report with its elements.</summary>
    public class CustomReportSection
    {
        public Unique.DTO.Table.DynamicBillingCustomReportSection.DTOBasic Data { get; set; }
        public List<CustomReportElement> Elements { get; } = new List<CustomReportElement>();
    }

    /// <summary>A custom report template: its output files and its sections.</summary>
    public class CustomReportModel
    {
        public List<Unique.DTO.Table.DynamicBillingCustomReportFileInfo.DTOBasic> DTOFileList { get; } = new List<Unique.DTO.Table.DynamicBillingCustomReportFileInfo.DTOBasic>();
        public List<CustomReportSection> Sections { get; } = new List<CustomReportSection>();
    }

    /// <summary>
    /// Stand-in: builds one custom billing report from the loaded template (the model state of
    /// "BillingRun.SELECT.ReportTemplate"), the grids' tables (by table name) and the source indexes.
    /// It keeps what it is given and the values the user typed; the engine itself is not part of
    /// this build.
    /// </summary>
    public class CustomReportModelStateHelper
    {
        private const string NotInBuild = "The dynamic billing custom report engine is not part of this build.";
        private readonly Dictionary<Guid, string> promptValues = new Dictionary<Guid, string>();

        public CustomReportModelStateHelper(ModelState modelState, Dictionary<string, DataTable> reportData, CustomReportSourceLookup sourceLookup)
        {
            ModelState = modelState;
            ReportData = reportData;
            SourceLookup = sourceLookup;
        }

        public ModelState ModelState { get; private set; }
        public Dictionary<string, DataTable> ReportData { get; private set; }
        public CustomReportSourceLookup SourceLookup { get; private set; }

        /// <summary>The prompt table(s) the user fills in before the report is built.</summary>
        public DataSet DsPrompt { get; } = new DataSet();

        /// <summary>The template's files and sections (not read from the template in this build).</summary>
        public CustomReportModel ReportModel { get; } = new CustomReportModel();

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

        /// <summary>Stand-in: the value of a file's source is not read in this build.</summary>
        public object GetFileDataFromSource(Unique.DTO.Table.DynamicBillingCustomReportFileInfo.DTOBasic file)
        {
            throw new UniqueException(NotInBuild);
        }

        /// <summary>Stand-in: the value of an element's source is not read in this build.</summary>
        public object GetElementDataFromSource(CustomReportElement element, object sourceRow)
        {
            throw new UniqueException(NotInBuild);
        }

        /// <summary>Stand-in: the default file name comes from the template's file settings, which are not read in this build.</summary>
        public string BuildFileName
        {
            get { throw new UniqueException(NotInBuild); }
        }

        /// <summary>Stand-in: writing the report files is not part of this build.</summary>
        public void BuildReport()
        {
            throw new UniqueException(NotInBuild);
        }
    }
}
