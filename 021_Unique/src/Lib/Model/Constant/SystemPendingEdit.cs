namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemPendingEdit database table.</summary>
    public static class SystemPendingEdit
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemPendingEdit";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "UserGUID",
            "SystemRecordReferenceGUID",
            "RootGUID",
            "FieldName",
            "LastModifiedDateTime",
            "JSONData",
            "SystemBulkEditGUID",
            "CellError",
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
            public const string SystemRecordReferenceGUID = "SystemRecordReferenceGUID";
            /// <summary>Smart key.</summary>
            public const string RootGUID = "RootGUID";
            /// <summary>Smart key.</summary>
            public const string FieldName = "FieldName";
            /// <summary>Smart key.</summary>
            public const string LastModifiedDateTime = "LastModifiedDateTime";
            /// <summary>Smart key.</summary>
            public const string JSONData = "JSONData";
            /// <summary>Smart key.</summary>
            public const string SystemBulkEditGUID = "SystemBulkEditGUID";
            /// <summary>Smart key.</summary>
            public const string CellError = "CellError";
            /// <summary>Smart key.</summary>
            public const string VersionStamp = "VersionStamp";
        }
    }
}
