/*
 * Holds the PreventiveMaintenanceJobCisco table name and its nineteen column names; unlike the
 * account, cell phone, circuit and auth-code sets, the table string matches the class name
 * exactly.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PreventiveMaintenanceJobCisco
    {
        public const string TableName = "PreventiveMaintenanceJobCisco";

        /// <summary>
        /// Nineteen entries in Field order: two keys, Site, Organization_Name and Switch_Name, five
        /// CUCM_Miscellaneous columns, six columns from Device_Name to Phone_Template, then
        /// End_User, IP_Address and Publishing, giving 2 + 3 + 5 + 6 + 3 = 19.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "PreventiveMaintenanceJobGUID", "Site", "Organization_Name", "Switch_Name",
            "CUCM_Miscellaneous_1", "CUCM_Miscellaneous_2", "CUCM_Miscellaneous_3", "CUCM_Miscellaneous_4", "CUCM_Miscellaneous_5",
            "Device_Name", "Description", "Device_Pool", "MAC_Address", "Phone_Model", "Phone_Template",
            "End_User", "IP_Address", "Publishing"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string Site = "Site";
            public const string Organization_Name = "Organization_Name";
            public const string Switch_Name = "Switch_Name";
            /// <summary>
            /// These misc columns use the full word Miscellaneous, as in the auth-code set, and not
            /// the Misc short form used by the AS5300 and circuit sets.
            /// </summary>
            public const string CUCM_Miscellaneous_1 = "CUCM_Miscellaneous_1";
            public const string CUCM_Miscellaneous_2 = "CUCM_Miscellaneous_2";
            public const string CUCM_Miscellaneous_3 = "CUCM_Miscellaneous_3";
            public const string CUCM_Miscellaneous_4 = "CUCM_Miscellaneous_4";
            public const string CUCM_Miscellaneous_5 = "CUCM_Miscellaneous_5";
            public const string Device_Name = "Device_Name";
            public const string Description = "Description";
            public const string Device_Pool = "Device_Pool";
            public const string MAC_Address = "MAC_Address";
            public const string Phone_Model = "Phone_Model";
            public const string Phone_Template = "Phone_Template";
            public const string End_User = "End_User";
            public const string IP_Address = "IP_Address";
            public const string Publishing = "Publishing";
        }
    }
}
