namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemDeletedRecordChange database table.</summary>
    public static class SystemDeletedRecordChange
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemDeletedRecordChange";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "SystemDeletedRecordReferenceGUID",
            "SchemaKey",
            "FieldName",
            "Caption",
            "Value",
            "Raw_Value",
            "LastModifiedDateTime",
            "VersionStamp"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string SystemDeletedRecordReferenceGUID = "SystemDeletedRecordReferenceGUID";
            /// <summary>Smart key.</summary>
            public const string SchemaKey = "SchemaKey";
            /// <summary>Smart key.</summary>
            public const string FieldName = "FieldName";
            /// <summary>Smart key.</summary>
            public const string Caption = "Caption";
            /// <summary>Smart key.</summary>
            public const string Value = "Value";
            /// <summary>Smart key.</summary>
            public const string Raw_Value = "Raw_Value";
            /// <summary>Smart key.</summary>
            public const string LastModifiedDateTime = "LastModifiedDateTime";
            /// <summary>Smart key.</summary>
            public const string VersionStamp = "VersionStamp";
        }
    }
}
