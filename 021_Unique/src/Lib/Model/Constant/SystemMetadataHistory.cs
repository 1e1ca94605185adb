namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemMetadataHistory database table.</summary>
    public static class SystemMetadataHistory
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemMetadataHistory";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "ChangeDateTime",
            "MetadataCategory",
            "MetadataKey",
            "JSONStandard",
            "JSONCustom"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string ChangeDateTime = "ChangeDateTime";
            /// <summary>Smart key.</summary>
            public const string MetadataCategory = "MetadataCategory";
            /// <summary>Smart key.</summary>
            public const string MetadataKey = "MetadataKey";
            /// <summary>Smart key.</summary>
            public const string JSONStandard = "JSONStandard";
            /// <summary>Smart key.</summary>
            public const string JSONCustom = "JSONCustom";
        }
    }
}
