namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemRecentList database table.</summary>
    public static class SystemRecentList
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemRecentList";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "UserGUID",
            "RecordType",
            "RecordGUID",
            "LookupKey",
            "DisplayHeading",
            "LastAccessDateTime",
            "JSONData",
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
            public const string RecordType = "RecordType";
            /// <summary>Smart key.</summary>
            public const string RecordGUID = "RecordGUID";
            /// <summary>Smart key.</summary>
            public const string LookupKey = "LookupKey";
            /// <summary>Smart key.</summary>
            public const string DisplayHeading = "DisplayHeading";
            /// <summary>Smart key.</summary>
            public const string LastAccessDateTime = "LastAccessDateTime";
            /// <summary>Smart key.</summary>
            public const string JSONData = "JSONData";
            /// <summary>Smart key.</summary>
            public const string VersionStamp = "VersionStamp";
        }
    }
}
