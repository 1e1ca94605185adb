/*
 * Holds the PreventiveMaintenanceJobList table name and its 12 column names, as the ordered Fields
 * array and as matching consts in Field. The set mixes columns also named in
 * PreventiveMaintenanceJobMain with schedule columns also named in
 * PreventiveMaintenanceJobSchedule. The same spellings therefore appear in three classes, and none
 * of them share the strings.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobList {
        public const string TableName = "PreventiveMaintenanceJobList";

        /// <summary>
        /// Unlike PreventiveMaintenanceJobMain, which names PreventiveMaintenanceJobTypeGUID, this
        /// list names the column Preventive_Maintenance_Job_Type. It also has no
        /// Wait_for_Order_to_Close column.
        /// </summary>
        public static readonly string[] Fields = {
            "GUID", "Preventive_Maintenance_Job_Name", "Preventive_Maintenance_Job_Type", "Preventive_Maintenance_Job_Description", "Start_Order_or_Trouble_For_Job", "Send_Email_For_Job", "Show_Notification_For_Job", "Initial_Start_Date", "Scheduled_Month", "Scheduled_Day_of_Month", "Scheduled_Day_of_Week", "Scheduled_Start_Time"
        };

        public static class Field {
            public const string GUID = "GUID";
            public const string Preventive_Maintenance_Job_Name = "Preventive_Maintenance_Job_Name";
            public const string Preventive_Maintenance_Job_Type = "Preventive_Maintenance_Job_Type";
            public const string Preventive_Maintenance_Job_Description = "Preventive_Maintenance_Job_Description";
            public const string Start_Order_or_Trouble_For_Job = "Start_Order_or_Trouble_For_Job";
            public const string Send_Email_For_Job = "Send_Email_For_Job";
            public const string Show_Notification_For_Job = "Show_Notification_For_Job";
            public const string Initial_Start_Date = "Initial_Start_Date";
            public const string Scheduled_Month = "Scheduled_Month";
            public const string Scheduled_Day_of_Month = "Scheduled_Day_of_Month";
            public const string Scheduled_Day_of_Week = "Scheduled_Day_of_Week";
            public const string Scheduled_Start_Time = "Scheduled_Start_Time";
        }
    }
}
