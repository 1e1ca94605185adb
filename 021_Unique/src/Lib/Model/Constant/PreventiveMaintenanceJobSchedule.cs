/*
 * Holds the table name and ten column names for PreventiveMaintenanceJobSchedule, as the ordered
 * Fields array and as matching consts in Field. PreventiveMaintenanceJobMainGUID is its reference
 * column.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobSchedule {
        /// <summary>
        /// As in PreventiveMaintenanceJobProcessMain, the table name has a tbl prefix that the
        /// class name lacks.
        /// </summary>
        public const string TableName = "tblPreventiveMaintenanceJobSchedule";

        public static readonly string[] Fields = {
            "GUID", "PreventiveMaintenanceJobMainGUID", "Scheduled_Start_Time", "Scheduled_Month", "Scheduled_Day_of_Month", "Scheduled_Day_of_Week", "Scheduled_Week_of_Month", "Recurrence_Skip_Count", "Initial_Start_Date", "End_By_Date"
        };

        public static class Field {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobMainGUID = "PreventiveMaintenanceJobMainGUID";
            public const string Scheduled_Start_Time = "Scheduled_Start_Time";
            public const string Scheduled_Month = "Scheduled_Month";
            public const string Scheduled_Day_of_Month = "Scheduled_Day_of_Month";
            public const string Scheduled_Day_of_Week = "Scheduled_Day_of_Week";
            /// <summary>
            /// Scheduled_Week_of_Month, Recurrence_Skip_Count and End_By_Date are named here but
            /// not in PreventiveMaintenanceJobList.
            /// </summary>
            public const string Scheduled_Week_of_Month = "Scheduled_Week_of_Month";
            public const string Recurrence_Skip_Count = "Recurrence_Skip_Count";
            public const string Initial_Start_Date = "Initial_Start_Date";
            public const string End_By_Date = "End_By_Date";
        }
    }
}
