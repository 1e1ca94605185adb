/*
 * Holds the PreventiveMaintenanceJobMain table name and its eight column names, once as the
 * ordered Fields array and once as one const per column in Field. Several other classes here carry
 * a PreventiveMaintenanceJobMainGUID column that bears this class's name.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobMain {
        public const string TableName = "PreventiveMaintenanceJobMain";

        public static readonly string[] Fields = {
            "GUID", "Preventive_Maintenance_Job_Name", "PreventiveMaintenanceJobTypeGUID", "Preventive_Maintenance_Job_Description", "Start_Order_or_Trouble_For_Job", "Send_Email_For_Job", "Show_Notification_For_Job", "Wait_for_Order_to_Close"
        };

        public static class Field {
            public const string GUID = "GUID";
            public const string Preventive_Maintenance_Job_Name = "Preventive_Maintenance_Job_Name";
            /// <summary>
            /// PreventiveMaintenanceJobTypeGUID and Wait_for_Order_to_Close are the two columns
            /// here that PreventiveMaintenanceJobList does not name.
            /// </summary>
            public const string PreventiveMaintenanceJobTypeGUID = "PreventiveMaintenanceJobTypeGUID";
            public const string Preventive_Maintenance_Job_Description = "Preventive_Maintenance_Job_Description";
            public const string Start_Order_or_Trouble_For_Job = "Start_Order_or_Trouble_For_Job";
            public const string Send_Email_For_Job = "Send_Email_For_Job";
            public const string Show_Notification_For_Job = "Show_Notification_For_Job";
            public const string Wait_for_Order_to_Close = "Wait_for_Order_to_Close";
        }
    }
}
