namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemMetadataImportFile database table.</summary>
    public static class SystemMetadataImportFile
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemMetadataImportFile";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "File_Name",
            "Import_Date_and_Time",
            "Import_Log"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string File_Name = "File_Name";
            /// <summary>Smart key.</summary>
            public const string Import_Date_and_Time = "Import_Date_and_Time";
            /// <summary>Smart key.</summary>
            public const string Import_Log = "Import_Log";
        }
    }
}
