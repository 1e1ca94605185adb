namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemRecordReference database table.</summary>
    public static class SystemRecordReference
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemRecordReference";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "UserGUID",
            "SchemaKey",
            "LookupKey",
            "AddSource",
            "CreateDateTime",
            "VersionStamp"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string UserGUID = "UserGUID";
            /// <summary>Smart key.</summary>
            public const string SchemaKey = "SchemaKey";
            /// <summary>Smart key.</summary>
            public const string LookupKey = "LookupKey";
            /// <summary>Smart key.</summary>
            public const string AddSource = "AddSource";
            /// <summary>Smart key.</summary>
            public const string CreateDateTime = "CreateDateTime";
            /// <summary>Smart key.</summary>
            public const string VersionStamp = "VersionStamp";
        }
    }
}
