namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemMetadataLibrary database table.</summary>
    public static class SystemMetadataLibrary
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemMetadataLibrary";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "ChangeDateTime",
            "MetadataCategory",
            "JSONStandard",
            "Caption",
            "Description",
            "JSONCustom"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string ChangeDateTime = "ChangeDateTime";
            /// <summary>Smart key.</summary>
            public const string MetadataCategory = "MetadataCategory";
            /// <summary>Smart key.</summary>
            public const string JSONStandard = "JSONStandard";
            /// <summary>Smart key.</summary>
            public const string Caption = "Caption";
            /// <summary>Smart key.</summary>
            public const string Description = "Description";
            /// <summary>Smart key.</summary>
            public const string JSONCustom = "JSONCustom";
        }
    }
}
