namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemMetadataFileHistoryAssoc database table.</summary>
    public static class SystemMetadataFileHistoryAssoc
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemMetadataFileHistoryAssoc";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "SystemMetadataImportFileGUID",
            "SystemMetadataHistoryGUID"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string SystemMetadataImportFileGUID = "SystemMetadataImportFileGUID";
            /// <summary>Smart key.</summary>
            public const string SystemMetadataHistoryGUID = "SystemMetadataHistoryGUID";
        }
    }
}
