namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemMetadataProfileAssoc database table.</summary>
    public static class SystemMetadataProfileAssoc
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemMetadataProfileAssoc";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "ProfileGuid",
            "MetadataCategory",
            "MetadataKey",
            "FullControl"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string ProfileGuid = "ProfileGuid";
            /// <summary>Smart key.</summary>
            public const string MetadataCategory = "MetadataCategory";
            /// <summary>Smart key.</summary>
            public const string MetadataKey = "MetadataKey";
            /// <summary>Smart key.</summary>
            public const string FullControl = "FullControl";
        }
    }
}
