/*
 * Holds the PreventiveMaintenanceJobProcessEmailLog table name and its seven column names, as the
 * ordered Fields array and as matching consts in Field.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobProcessEmailLog {
        public const string TableName = "PreventiveMaintenanceJobProcessEmailLog";

        public static readonly string[] Fields = {
            "GUID", "PreventiveMaintenanceJobProcessMainGUID", "Email_Address", "Send_Date_and_Time", "Email_Send_Status", "Error_Message", "Error_Detail"
        };

        public static class Field {
            public const string GUID = "GUID";
            /// <summary>
            /// The one reference column is PreventiveMaintenanceJobProcessMainGUID. It is named
            /// after PreventiveMaintenanceJobProcessMain rather than after
            /// PreventiveMaintenanceJobMain.
            /// </summary>
            public const string PreventiveMaintenanceJobProcessMainGUID = "PreventiveMaintenanceJobProcessMainGUID";
            public const string Email_Address = "Email_Address";
            public const string Send_Date_and_Time = "Send_Date_and_Time";
            public const string Email_Send_Status = "Email_Send_Status";
            public const string Error_Message = "Error_Message";
            public const string Error_Detail = "Error_Detail";
        }
    }
}
