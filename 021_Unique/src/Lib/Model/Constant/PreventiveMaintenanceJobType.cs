/*
 * Holds the table name PM_Job_Type and its two columns, GUID and Preventive_Maintenance_Job_Type.
 * The table name differs from the class name.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobType {
        public const string TableName = "PM_Job_Type";

        public static readonly string[] Fields = {
            "GUID", "Preventive_Maintenance_Job_Type"
        };

        public static class Field {
            public const string GUID = "GUID";
            public const string Preventive_Maintenance_Job_Type = "Preventive_Maintenance_Job_Type";
        }
    }
}
