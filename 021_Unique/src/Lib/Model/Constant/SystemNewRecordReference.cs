namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemNewRecordReference database table.</summary>
    public static class SystemNewRecordReference
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemNewRecordReference";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "MetadataKey",
            "ParentRecordTypes",
            "UserGUID",
            "ParentGUID",
            "VersionStamp"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string MetadataKey = "MetadataKey";
            /// <summary>Smart key.</summary>
            public const string ParentRecordTypes = "ParentRecordTypes";
            /// <summary>Smart key.</summary>
            public const string UserGUID = "UserGUID";
            /// <summary>Smart key.</summary>
            public const string ParentGUID = "ParentGUID";
            /// <summary>Smart key.</summary>
            public const string VersionStamp = "VersionStamp";
        }
    }
}
