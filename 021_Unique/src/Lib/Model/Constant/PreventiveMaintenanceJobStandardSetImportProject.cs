/*
 * Holds the PreventiveMaintenanceJobStandardSetImportProject table name and its eight column
 * names, as the ordered Fields array and as matching consts in Field.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobStandardSetImportProject {
        public const string TableName = "PreventiveMaintenanceJobStandardSetImportProject";

        /// <summary>
        /// As in PreventiveMaintenanceJobStandardSetDevice, PreventiveMaintenanceJobGUID and
        /// Switch_Name come ahead of GUID, which is third here. Code reading columns by position
        /// must follow this order.
        /// </summary>
        public static readonly string[] Fields = {
            "PreventiveMaintenanceJobGUID", "Switch_Name", "GUID", "Import_Project_Identifier", "Import_Type", "Existing_Record_Action", "Import_Project_Creation_Date_Time", "Import_Process_Notes"
        };

        public static class Field {
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string Switch_Name = "Switch_Name";
            public const string GUID = "GUID";
            public const string Import_Project_Identifier = "Import_Project_Identifier";
            public const string Import_Type = "Import_Type";
            public const string Existing_Record_Action = "Existing_Record_Action";
            public const string Import_Project_Creation_Date_Time = "Import_Project_Creation_Date_Time";
            public const string Import_Process_Notes = "Import_Process_Notes";
        }
    }
}
