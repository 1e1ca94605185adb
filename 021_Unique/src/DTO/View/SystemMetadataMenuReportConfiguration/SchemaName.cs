/*
 * Names the six columns of the SystemMetadataMenuReportConfiguration view. SchemaDef holds them as
 * constants for attribute arguments, and SchemaName has methods that can add the view name as a
 * prefix.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SystemMetadataMenuReportConfiguration
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SystemMetadataMenuReportConfiguration";
        /// <summary>
        /// The titles use underscores (Menu_Title, Report_Title) while the key and category columns
        /// do not, and the keys spell "MetaData" with a capital D. Each string has to match the
        /// view's column name exactly.
        /// </summary>
        public const string FdMenuTitle = "Menu_Title";
        public const string FdReportTitle = "Report_Title";
        public const string FdMenuMetaDataKey = "MenuMetaDataKey";
        public const string FdMenuMetaDataCategory = "MenuMetaDataCategory";
        public const string FdReportMetaDataKey = "ReportMetaDataKey";
        public const string FdReportMetaDataCategory = "ReportMetaDataCategory";
    }

    public class SchemaName
    {
        public string TableOrViewName() => "SystemMetadataMenuReportConfiguration";

        /// <summary>
        /// FnMenuTitle(true) returns "SystemMetadataMenuReportConfiguration.Menu_Title";
        /// FnMenuTitle() returns "Menu_Title".
        /// </summary>
        public string FnMenuTitle(bool includeTableName = false) => $"{(includeTableName ? "SystemMetadataMenuReportConfiguration." : "")}Menu_Title";

        public string FnReportTitle(bool includeTableName = false) => $"{(includeTableName ? "SystemMetadataMenuReportConfiguration." : "")}Report_Title";

        public string FnMenuMetaDataKey(bool includeTableName = false) => $"{(includeTableName ? "SystemMetadataMenuReportConfiguration." : "")}MenuMetaDataKey";

        public string FnMenuMetaDataCategory(bool includeTableName = false) => $"{(includeTableName ? "SystemMetadataMenuReportConfiguration." : "")}MenuMetaDataCategory";

        public string FnReportMetaDataKey(bool includeTableName = false) => $"{(includeTableName ? "SystemMetadataMenuReportConfiguration." : "")}ReportMetaDataKey";

        /// <summary>
        /// Like the other methods, this repeats the literal text rather than reading SchemaDef, so
        /// both must be edited together.
        /// </summary>
        public string FnReportMetaDataCategory(bool includeTableName = false) => $"{(includeTableName ? "SystemMetadataMenuReportConfiguration." : "")}ReportMetaDataCategory";
    }
}
