namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemMetadataLastRunDate database table.</summary>
    public static class SystemMetadataLastRunDate
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemMetadataLastRunDate";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "MetadataCategory",
            "MetadataKey",
            "Last_Run_Date_and_Time"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string MetadataCategory = "MetadataCategory";
            /// <summary>Smart key.</summary>
            public const string MetadataKey = "MetadataKey";
            /// <summary>Smart key.</summary>
            public const string Last_Run_Date_and_Time = "Last_Run_Date_and_Time";
        }
    }
}
