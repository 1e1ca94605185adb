namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemDataChange database table.</summary>
    public static class SystemDataChange
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemDataChange";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "SystemRecordReferenceGUID",
            "UserGUID",
            "ActivityDateTime",
            "ChangeType",
            "ChangeSource",
            "ChangeStatus",
            "VersionStamp"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string SystemRecordReferenceGUID = "SystemRecordReferenceGUID";
            /// <summary>Smart key.</summary>
            public const string UserGUID = "UserGUID";
            /// <summary>Smart key.</summary>
            public const string ActivityDateTime = "ActivityDateTime";
            /// <summary>Smart key.</summary>
            public const string ChangeType = "ChangeType";
            /// <summary>Smart key.</summary>
            public const string ChangeSource = "ChangeSource";
            /// <summary>Smart key.</summary>
            public const string ChangeStatus = "ChangeStatus";
            /// <summary>Smart key.</summary>
            public const string VersionStamp = "VersionStamp";
        }
    }
}
