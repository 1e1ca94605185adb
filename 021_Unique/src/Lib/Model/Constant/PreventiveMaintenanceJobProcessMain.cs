/*
 * Holds a table name and five column names for PreventiveMaintenanceJobProcessMain, both as the
 * ordered Fields array and as consts in Field. Two of the columns are
 * PreventiveMaintenanceJobMainGUID and PreventiveMaintenanceJobScheduleGUID.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobProcessMain {
        /// <summary>
        /// The table name carries a tbl prefix that the class name lacks, so it cannot be built
        /// from the class name.
        /// </summary>
        public const string TableName = "tblPreventiveMaintenanceJobProcessMain";

        public static readonly string[] Fields = {
            "GUID", "PreventiveMaintenanceJobMainGUID", "PreventiveMaintenanceJobScheduleGUID", "Preventive_Maintenance_Job_Start_Date", "Preventive_Maintenance_Job_Status"
        };

        public static class Field {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobMainGUID = "PreventiveMaintenanceJobMainGUID";
            public const string PreventiveMaintenanceJobScheduleGUID = "PreventiveMaintenanceJobScheduleGUID";
            public const string Preventive_Maintenance_Job_Start_Date = "Preventive_Maintenance_Job_Start_Date";
            public const string Preventive_Maintenance_Job_Status = "Preventive_Maintenance_Job_Status";
        }
    }
}
