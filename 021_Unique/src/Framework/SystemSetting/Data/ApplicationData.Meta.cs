using System;
using System.Collections.Generic;
using Unique.Meta.Def;
using Unique.Meta.Menu;
using Unique.Utilities;

namespace Unique.Framework.SystemSetting.Data
{
    public static partial class ApplicationData
    {
        private static readonly MetaHelper s_metaHelper = new MetaHelper();

        /// <summary>The report settings and action keys the client reads while reporting.</summary>
        public static MetaHelper MetaHelper
        {
            get { return s_metaHelper; }
        }

        /// <summary>
        /// The menu item of the key, from the menu metadata loaded at start-up (MetaMenuData).
        /// </summary>
        public static StandardMenuItem GetMenuItem(string menuKey)
        {
            if (MetaMenuData == null)
                throw new ApplicationException("The menu metadata is not loaded.");

            Unique.DTO.Table.SystemMetadataMain.DTOBasic dto;
            if (string.IsNullOrEmpty(menuKey) || !MetaMenuData.TryGetValue(menuKey, out dto))
                throw new ApplicationException("No menu " + menuKey + " is loaded.");
            return Unique.Meta.Util.Builder.DeserializeObject<StandardMenuItem>(dto.JSONStandard);
        }
    }

    /// <summary>
    /// The global report settings (system settings of the "Global Report" category, see 016
    /// UpdateSystemDefaultSettings.AddSystemSettings_CustomReport) and the actions that list and
    /// run reports (018 GlobalCustomReport).
    /// </summary>
    public class MetaHelper
    {
        /// <summary>Lists the reports of a parent (ParentKey, ParentCategory).</summary>
        public string ReportListActionKey
        {
            get { return "GlobalCustomReport.LIST.LoadReportList"; }
        }

        /// <summary>Runs a report (ReportKey, ParentKey, ParentCategory) and returns its DataSet.</summary>
        public string GenerateReportActionKey
        {
            get { return "GlobalCustomReport.LIST.GenerateReport"; }
        }

        /// <summary>System setting "Use Global Reporting" (default true).</summary>
        public bool AllowCustomReporting
        {
            get { return ReadSetting("Use Global Reporting", true); }
        }

        /// <summary>System setting "Show Report External Integration Settings" (default false).</summary>
        public bool ShowReportExternalIntegrationSettings
        {
            get { return ReadSetting("Show Report External Integration Settings", false); }
        }

        private static bool ReadSetting(string name, bool defaultValue)
        {
            var settings = ApplicationData.Settings;
            return settings == null ? defaultValue : settings.GetBool(name, defaultValue);
        }

        /// <summary>
        /// The model keys that run the report for a parent: the report's key, the parent's key and
        /// the parent's category.
        /// </summary>
        public List<UniqueModelStateItem> BuildGenerateReportModelItemList(string reportKey, string parentKey, SystemMetadataCategory parentCategory)
        {
            return new List<UniqueModelStateItem>
            {
                UniqueModelStateItem.CreateForConstant("ReportKey", reportKey),
                UniqueModelStateItem.CreateForConstant("ParentKey", parentKey),
                UniqueModelStateItem.CreateForConstant("ParentCategory", parentCategory)
            };
        }

        public List<UniqueModelStateItem> BuildGenerateReportModelItemList(Unique.Meta.Report.Report report, string parentKey, SystemMetadataCategory parentCategory)
        {
            return BuildGenerateReportModelItemList(report?.Key, parentKey, parentCategory);
        }
    }
}
