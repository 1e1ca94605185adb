namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemMetadataUserAssoc database table.</summary>
    public static class SystemMetadataUserAssoc
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemMetadataUserAssoc";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "UserGUID",
            "MetadataCategory",
            "MetadataKey",
            "FullControl"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string UserGUID = "UserGUID";
            /// <summary>Smart key.</summary>
            public const string MetadataCategory = "MetadataCategory";
            /// <summary>Smart key.</summary>
            public const string MetadataKey = "MetadataKey";
            /// <summary>Smart key.</summary>
            public const string FullControl = "FullControl";
        }
    }
}
