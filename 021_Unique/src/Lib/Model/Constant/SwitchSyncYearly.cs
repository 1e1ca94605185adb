namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SwitchSyncYearly database table.</summary>
    public static class SwitchSyncYearly
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SwitchSyncYearly";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "RequestMainGUID",
            "YearOption",
            "MonthOfEveryOption",
            "DayOfTheMonth",
            "Nth",
            "DayOfTheWeek",
            "MonthOfNthWeekDayOption"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string RequestMainGUID = "RequestMainGUID";
            /// <summary>Smart key.</summary>
            public const string YearOption = "YearOption";
            /// <summary>Smart key.</summary>
            public const string MonthOfEveryOption = "MonthOfEveryOption";
            /// <summary>Smart key.</summary>
            public const string DayOfTheMonth = "DayOfTheMonth";
            /// <summary>Smart key.</summary>
            public const string Nth = "Nth";
            /// <summary>Smart key.</summary>
            public const string DayOfTheWeek = "DayOfTheWeek";
            /// <summary>Smart key.</summary>
            public const string MonthOfNthWeekDayOption = "MonthOfNthWeekDayOption";
        }
    }
}
