namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SwitchWarmLineIndex database table.</summary>
    public static class SwitchWarmLineIndex
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SwitchWarmLineIndex";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "SwitchGUID",
            "WarmLineIndex",
            "DestinationNumber"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string SwitchGUID = "SwitchGUID";
            /// <summary>Smart key.</summary>
            public const string WarmLineIndex = "WarmLineIndex";
            /// <summary>Smart key.</summary>
            public const string DestinationNumber = "DestinationNumber";
        }
    }
}
