/*
 * Holds the table name and 21 field names for the primary menu list, as the ordered Fields array
 * and as matching Field constants. The set is CiscoMenuList's columns minus Site_Name,
 * OrganizationGUID, Organization_Name, NumberPlanName and Publishing. The Directory_Number,
 * Button_Number and Status strings are the same as in CiscoMenuList, so code can refer to either
 * class's constant for those shared columns.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoMenuListPrimary
    {
        public const string TableName = "CiscoMenuListPrimary";
        /// <summary>
        /// Holds 21 entries in the same order as the Field constants. The list ends with
        /// CUCM_Miscellaneous_5, so there is no Publishing column.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "CUCMGUID", "Switch_Name", "SwitchGUID", "MAC_Address", "Phone_Model", "Phone_Template", "Directory_Number", "Button_Number", "End_User", "Device_Name", "Description", "Device_Pool", "IP_Address", "Status", "Status_Date", "CUCM_Miscellaneous_1", "CUCM_Miscellaneous_2", "CUCM_Miscellaneous_3", "CUCM_Miscellaneous_4", "CUCM_Miscellaneous_5" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CUCMGUID = "CUCMGUID";
            public const string Switch_Name = "Switch_Name";
            public const string SwitchGUID = "SwitchGUID";
            public const string MAC_Address = "MAC_Address";
            public const string Phone_Model = "Phone_Model";
            public const string Phone_Template = "Phone_Template";
            public const string Directory_Number = "Directory_Number";
            public const string Button_Number = "Button_Number";
            public const string End_User = "End_User";
            public const string Device_Name = "Device_Name";
            public const string Description = "Description";
            public const string Device_Pool = "Device_Pool";
            public const string IP_Address = "IP_Address";
            public const string Status = "Status";
            /// <summary>
            /// Status and Status_Date match CiscoMenuList, while CiscoPhone uses Sync_Status
            /// alongside Status_Date.
            /// </summary>
            public const string Status_Date = "Status_Date";
            public const string CUCM_Miscellaneous_1 = "CUCM_Miscellaneous_1";
            public const string CUCM_Miscellaneous_2 = "CUCM_Miscellaneous_2";
            public const string CUCM_Miscellaneous_3 = "CUCM_Miscellaneous_3";
            public const string CUCM_Miscellaneous_4 = "CUCM_Miscellaneous_4";
            public const string CUCM_Miscellaneous_5 = "CUCM_Miscellaneous_5";
        }
    }
}
