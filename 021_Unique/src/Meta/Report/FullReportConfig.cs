using Unique.Meta.Def;

namespace Unique.Meta.Report
{
    /// <summary>
    /// A report as the menus hand it around: its standard definition, the custom settings stored
    /// beside it (JSONCustom), the menu it hangs under and the category it is listed by.
    /// </summary>
    public class FullReportConfig
    {
        public FullReportConfig()
        {
        }

        public FullReportConfig(Report standard, CustomConfig custom, string menuKey, SystemMetadataCategory reportType)
        {
            Standard = standard;
            Custom = custom;
            MenuKey = menuKey;
            ReportType = reportType;
        }

        public Report Standard { get; set; }

        public CustomConfig Custom { get; set; }

        /// <summary>The key of the menu (parent metadata) the report is listed under.</summary>
        public string MenuKey { get; set; }

        public SystemMetadataCategory ReportType { get; set; }
    }
}
