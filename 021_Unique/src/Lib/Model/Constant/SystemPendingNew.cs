namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemPendingNew database table.</summary>
    public static class SystemPendingNew
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemPendingNew";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "SystemNewRecordReferenceGUID",
            "SchemaKey",
            "FieldName",
            "Value",
            "Raw_Value",
            "LastModifiedDateTime",
            "CellError",
            "VersionStamp"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string SystemNewRecordReferenceGUID = "SystemNewRecordReferenceGUID";
            /// <summary>Smart key.</summary>
            public const string SchemaKey = "SchemaKey";
            /// <summary>Smart key.</summary>
            public const string FieldName = "FieldName";
            /// <summary>Smart key.</summary>
            public const string Value = "Value";
            /// <summary>Smart key.</summary>
            public const string Raw_Value = "Raw_Value";
            /// <summary>Smart key.</summary>
            public const string LastModifiedDateTime = "LastModifiedDateTime";
            /// <summary>Smart key.</summary>
            public const string CellError = "CellError";
            /// <summary>Smart key.</summary>
            public const string VersionStamp = "VersionStamp";
        }
    }
}
