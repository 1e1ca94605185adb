/*
 * Holds as string constants the name of the PreventiveMaintenanceJobGenTask table and its 24
 * column names. Fields gives every column in one ordered array for code that walks all columns.
 * The nested Field class gives each name as a const for code that needs just one. Both lists carry
 * the same names in the same order, but nothing links them, so adding, removing or renaming a
 * column means editing both by hand.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobGenTask {
        /// <summary>
        /// Being const, this text is copied into each calling assembly when that assembly compiles,
        /// so a change here reaches callers only after they are rebuilt.
        /// </summary>
        public const string TableName = "PreventiveMaintenanceJobGenTask";

        public static readonly string[] Fields = {
            "GUID", "PreventiveMaintenanceJobGUID", "Site", "Organization_Name", "TaskType", "TaskStatus", "First_Name", "Last_Name", "Task_Name", "Priority_Number", "Task_Subject", "Open_Date", "Due_Date", "Close_Date", "Estimated_Hours_To_Complete", "Estimated_Days_To_Complete", "General_Task_Misc_1", "General_Task_Misc_2", "General_Task_Misc_3", "General_Task_Misc_4", "General_Task_Misc_5", "Task_Description", "Vendor_Award_Date", "Delivery_Date"
        };

        public static class Field {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string Site = "Site";
            public const string Organization_Name = "Organization_Name";
            public const string TaskType = "TaskType";
            public const string TaskStatus = "TaskStatus";
            public const string First_Name = "First_Name";
            public const string Last_Name = "Last_Name";
            public const string Task_Name = "Task_Name";
            public const string Priority_Number = "Priority_Number";
            public const string Task_Subject = "Task_Subject";
            public const string Open_Date = "Open_Date";
            public const string Due_Date = "Due_Date";
            public const string Close_Date = "Close_Date";
            public const string Estimated_Hours_To_Complete = "Estimated_Hours_To_Complete";
            public const string Estimated_Days_To_Complete = "Estimated_Days_To_Complete";
            /// <summary>
            /// The five General_Task_Misc columns are numbered 1 to 5 with no gap. Task_Description
            /// and the two date columns come after them, in Fields as well.
            /// </summary>
            public const string General_Task_Misc_1 = "General_Task_Misc_1";
            public const string General_Task_Misc_2 = "General_Task_Misc_2";
            public const string General_Task_Misc_3 = "General_Task_Misc_3";
            public const string General_Task_Misc_4 = "General_Task_Misc_4";
            public const string General_Task_Misc_5 = "General_Task_Misc_5";
            public const string Task_Description = "Task_Description";
            public const string Vendor_Award_Date = "Vendor_Award_Date";
            public const string Delivery_Date = "Delivery_Date";
        }
    }
}
