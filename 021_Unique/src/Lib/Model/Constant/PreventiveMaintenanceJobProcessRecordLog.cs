/*
 * Holds the PreventiveMaintenanceJobProcessRecordLog table name and its seven column names, as the
 * ordered Fields array and as matching consts in Field.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobProcessRecordLog {
        public const string TableName = "PreventiveMaintenanceJobProcessRecordLog";

        public static readonly string[] Fields = {
            "GUID", "PreventiveMaintenanceJobMainGUID", "PreventiveMaintenanceJobProcessMainGUID", "CreatedRecordGUID", "Record_Type", "Created_Record_Name_or_Number", "Creation_Date_and_Time"
        };

        public static class Field {
            public const string GUID = "GUID";
            /// <summary>
            /// Two reference columns follow GUID: PreventiveMaintenanceJobMainGUID, then
            /// PreventiveMaintenanceJobProcessMainGUID. These are the same spellings that
            /// PreventiveMaintenanceJobProcessMain and PreventiveMaintenanceJobProcessEmailLog use.
            /// </summary>
            public const string PreventiveMaintenanceJobMainGUID = "PreventiveMaintenanceJobMainGUID";
            public const string PreventiveMaintenanceJobProcessMainGUID = "PreventiveMaintenanceJobProcessMainGUID";
            public const string CreatedRecordGUID = "CreatedRecordGUID";
            public const string Record_Type = "Record_Type";
            public const string Created_Record_Name_or_Number = "Created_Record_Name_or_Number";
            public const string Creation_Date_and_Time = "Creation_Date_and_Time";
        }
    }
}
