namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemMetadataFileHistory database table.</summary>
    public static class SystemMetadataFileHistory
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemMetadataFileHistory";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "SystemMetadataImportFileGuid",
            "MetadataCategory",
            "MetadataKey"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string SystemMetadataImportFileGuid = "SystemMetadataImportFileGuid";
            /// <summary>Smart key.</summary>
            public const string MetadataCategory = "MetadataCategory";
            /// <summary>Smart key.</summary>
            public const string MetadataKey = "MetadataKey";
        }
    }
}
