using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Unique.Meta.Def;

namespace Unique.Meta.Report
{
    /// <summary>
    /// The standard definition of a report: the fields it shows. A SystemMetadataMain row of the
    /// Report category stores it as JSON (JSONStandard) under its key.
    /// </summary>
    public class Report : BaseMetaData
    {
        /// <summary>
        /// The stored settings this model does not name, kept so that writing the report back
        /// (e.g. RemoveCustomSchema) does not drop them.
        /// </summary>
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        public Report() : base(1, SystemMetadataCategory.Report)
        {
            DisplayFieldList = new List<DisplayField>();
            SortFieldList = new List<SortField>();
            PivotSetup = new PivotSetup();
        }

        /// <summary>The fields the report shows, in their order.</summary>
        public List<DisplayField> DisplayFieldList { get; set; }

        /// <summary>The fields the rows are sorted by, first sort first.</summary>
        public List<SortField> SortFieldList { get; set; }

        /// <summary>The search criteria: one root group holding fields and nested groups.</summary>
        public SearchGroup SearchRoot { get; set; }

        /// <summary>The fields of the advanced pivot query (row grouping and total).</summary>
        public PivotSetup PivotSetup { get; set; }

        public string ReportDescription { get; set; }

        public bool AllowReportEditing { get; set; }

        public bool DistributeToDashboard { get; set; }

        public bool DistributeToEmail { get; set; }

        public bool DistributeToFolder { get; set; }

        public bool DistributeToMenu { get; set; }

        /// <summary>Keep the row order stable from page to page (the key is added to the sort).</summary>
        public bool StablePaging { get; set; }

        /// <summary>Return only this many rows; null returns all.</summary>
        public int? TopRowCount { get; set; }

        public bool? ShowAllOnGenerate { get; set; }

        /// <summary>The schema key of the view or table the report starts from (its root source).</summary>
        public string PrimarySchemaKey { get; set; }

        public string SelectedChartType { get; set; }

        [JsonProperty("ShowInMenu")]
        private bool? m_showInMenu;

        [JsonProperty("ShowOnRecord")]
        private bool? m_showOnRecord;

        /// <summary>List the report in its menu's report list. Unset reads as true.</summary>
        [JsonIgnore]
        public bool ShowInMenu
        {
            get { return m_showInMenu ?? true; }
            set { m_showInMenu = value; }
        }

        /// <summary>List the report on the records of its menu. Unset reads as true.</summary>
        [JsonIgnore]
        public bool ShowOnRecord
        {
            get { return m_showOnRecord ?? true; }
            set { m_showOnRecord = value; }
        }

        /// <summary>
        /// The show options can be chosen only for reports of a menu; a report of any other parent
        /// (a record schema, an external integration) is shown in both places. A menu report saved
        /// without the options shows in both as well.
        /// </summary>
        public void SetDefaultShowOptions(SystemMetadataCategory parentCategory)
        {
            if (parentCategory != SystemMetadataCategory.Menu)
            {
                m_showInMenu = true;
                m_showOnRecord = true;
                return;
            }
            if (!m_showInMenu.HasValue) m_showInMenu = true;
            if (!m_showOnRecord.HasValue) m_showOnRecord = true;
        }

        public void AddDisplayField(DisplayField field)
        {
            if (DisplayFieldList == null) DisplayFieldList = new List<DisplayField>();
            DisplayFieldList.Add(field);
        }

        public void AddSortField(SortField field)
        {
            if (SortFieldList == null) SortFieldList = new List<SortField>();
            SortFieldList.Add(field);
        }

        public void AddSearchRoot(SearchGroup root)
        {
            SearchRoot = root;
        }

        /// <summary>
        /// The source the report starts from: the primary schema, or else the top of the first
        /// display field's source path.
        /// </summary>
        public SingleSource GetRootSource()
        {
            if (!string.IsNullOrEmpty(PrimarySchemaKey))
            {
                return new SingleSource { SchemaKey = PrimarySchemaKey };
            }
            var src = DisplayFieldList?.FirstOrDefault(f => f?.Field?.Source != null)?.Field.Source;
            while (src?.ParentSource != null)
            {
                src = src.ParentSource;
            }
            return src;
        }

        public static Report DeserializeJSON(string jsonStandard)
        {
            return Util.Builder.DeserializeObject<Report>(jsonStandard);
        }
    }
}
