namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemMetadataMainPending database table.</summary>
    public static class SystemMetadataMainPending
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemMetadataMainPending";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "MetadataCategory",
            "MetadataKey",
            "Caption",
            "JSONStandard",
            "JSONCustom",
            "MetaFileImportGUID"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string MetadataCategory = "MetadataCategory";
            /// <summary>Smart key.</summary>
            public const string MetadataKey = "MetadataKey";
            /// <summary>Smart key.</summary>
            public const string Caption = "Caption";
            /// <summary>Smart key.</summary>
            public const string JSONStandard = "JSONStandard";
            /// <summary>Smart key.</summary>
            public const string JSONCustom = "JSONCustom";
            /// <summary>Smart key.</summary>
            public const string MetaFileImportGUID = "MetaFileImportGUID";
        }
    }
}
