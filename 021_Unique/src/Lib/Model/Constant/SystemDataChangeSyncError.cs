namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemDataChangeSyncError database table.</summary>
    public static class SystemDataChangeSyncError
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemDataChangeSyncError";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "SystemDataChangeGUID",
            "Error_Date_and_Time",
            "Is_Critical_Failure",
            "ServiceExceptionLogGUID"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string SystemDataChangeGUID = "SystemDataChangeGUID";
            /// <summary>Smart key.</summary>
            public const string Error_Date_and_Time = "Error_Date_and_Time";
            /// <summary>Smart key.</summary>
            public const string Is_Critical_Failure = "Is_Critical_Failure";
            /// <summary>Smart key.</summary>
            public const string ServiceExceptionLogGUID = "ServiceExceptionLogGUID";
        }
    }
}
