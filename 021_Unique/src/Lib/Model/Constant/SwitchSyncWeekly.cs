namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SwitchSyncWeekly database table.</summary>
    public static class SwitchSyncWeekly
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SwitchSyncWeekly";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "RequestMainGUID",
            "NumberOfWeeks",
            "Sunday",
            "Monday",
            "Tuesday",
            "Wednesday",
            "Thursday",
            "Friday",
            "Saturday"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string RequestMainGUID = "RequestMainGUID";
            /// <summary>Smart key.</summary>
            public const string NumberOfWeeks = "NumberOfWeeks";
            /// <summary>Smart key.</summary>
            public const string Sunday = "Sunday";
            /// <summary>Smart key.</summary>
            public const string Monday = "Monday";
            /// <summary>Smart key.</summary>
            public const string Tuesday = "Tuesday";
            /// <summary>Smart key.</summary>
            public const string Wednesday = "Wednesday";
            /// <summary>Smart key.</summary>
            public const string Thursday = "Thursday";
            /// <summary>Smart key.</summary>
            public const string Friday = "Friday";
            /// <summary>Smart key.</summary>
            public const string Saturday = "Saturday";
        }
    }
}
