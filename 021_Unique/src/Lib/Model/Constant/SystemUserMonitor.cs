namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemUserMonitor database table.</summary>
    public static class SystemUserMonitor
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemUserMonitor";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "WindowGUID",
            "RecordType",
            "LookupKey",
            "FieldName",
            "LastActivityTime",
            "VersionStamp"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string WindowGUID = "WindowGUID";
            /// <summary>Smart key.</summary>
            public const string RecordType = "RecordType";
            /// <summary>Smart key.</summary>
            public const string LookupKey = "LookupKey";
            /// <summary>Smart key.</summary>
            public const string FieldName = "FieldName";
            /// <summary>Smart key.</summary>
            public const string LastActivityTime = "LastActivityTime";
            /// <summary>Smart key.</summary>
            public const string VersionStamp = "VersionStamp";
        }
    }
}
