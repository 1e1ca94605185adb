namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemMetadataMenuReportConfiguration database table.</summary>
    public static class SystemMetadataMenuReportConfiguration
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemMetadataMenuReportConfiguration";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "Menu_Title",
            "Report_Title",
            "MenuMetaDataKey",
            "MenuMetaDataCategory",
            "ReportMetaDataKey",
            "ReportMetaDataCategory"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string Menu_Title = "Menu_Title";
            /// <summary>Smart key.</summary>
            public const string Report_Title = "Report_Title";
            /// <summary>Smart key.</summary>
            public const string MenuMetaDataKey = "MenuMetaDataKey";
            /// <summary>Smart key.</summary>
            public const string MenuMetaDataCategory = "MenuMetaDataCategory";
            /// <summary>Smart key.</summary>
            public const string ReportMetaDataKey = "ReportMetaDataKey";
            /// <summary>Smart key.</summary>
            public const string ReportMetaDataCategory = "ReportMetaDataCategory";
        }
    }
}
