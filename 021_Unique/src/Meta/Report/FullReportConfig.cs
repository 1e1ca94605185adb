using System.Collections.Generic;
using Unique.Meta.Def;
using AssociationDTOBasic = Unique.DTO.Table.SystemMetadataAssociation.DTOBasic;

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
            AddAssocList = new List<AssociationDTOBasic>();
            RemoveAssocList = new List<AssociationDTOBasic>();
        }

        public FullReportConfig(Report standard, CustomConfig custom, string menuKey, SystemMetadataCategory reportType)
        {
            Standard = standard;
            Custom = custom;
            MenuKey = menuKey;
            ReportType = reportType;
            AddAssocList = new List<AssociationDTOBasic>();
            RemoveAssocList = new List<AssociationDTOBasic>();
        }

        /// <summary>Association rows to write with the report (e.g. the external integrations chosen for it).</summary>
        public List<AssociationDTOBasic> AddAssocList { get; set; }

        /// <summary>Association rows to delete when the report is saved (integrations no longer chosen).</summary>
        public List<AssociationDTOBasic> RemoveAssocList { get; set; }

        public Report Standard { get; set; }

        public CustomConfig Custom { get; set; }

        /// <summary>The key of the menu (parent metadata) the report is listed under.</summary>
        public string MenuKey { get; set; }

        public SystemMetadataCategory ReportType { get; set; }
    }
}
