/*
 * Holds the table name and 26 field names for the menu list, as the ordered Fields array and as
 * matching Field constants. It has every column of CiscoMenuListPrimary plus five more: Site_Name,
 * OrganizationGUID, Organization_Name, NumberPlanName and Publishing. Phone model and template are
 * stored as the Phone_Model and Phone_Template names. CiscoPhone, by contrast, stores them as GUID
 * columns.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoMenuList
    {
        public const string TableName = "CiscoMenuList";
        /// <summary>
        /// Holds 26 entries in the same order as the Field constants. The five extra columns are
        /// mixed in among the shared ones rather than placed at the end, so the positions here do
        /// not line up with CiscoMenuListPrimary.Fields.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "CUCMGUID", "Switch_Name", "SwitchGUID", "Site_Name", "OrganizationGUID", "Organization_Name", "MAC_Address", "Phone_Model", "Phone_Template", "Directory_Number", "NumberPlanName", "Button_Number", "End_User", "Device_Name", "Description", "Device_Pool", "IP_Address", "Status", "Status_Date", "CUCM_Miscellaneous_1", "CUCM_Miscellaneous_2", "CUCM_Miscellaneous_3", "CUCM_Miscellaneous_4", "CUCM_Miscellaneous_5", "Publishing" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CUCMGUID = "CUCMGUID";
            public const string Switch_Name = "Switch_Name";
            public const string SwitchGUID = "SwitchGUID";
            /// <summary>
            /// Site_Name, OrganizationGUID and Organization_Name have no counterpart in
            /// CiscoMenuListPrimary.
            /// </summary>
            public const string Site_Name = "Site_Name";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Organization_Name = "Organization_Name";
            public const string MAC_Address = "MAC_Address";
            public const string Phone_Model = "Phone_Model";
            public const string Phone_Template = "Phone_Template";
            public const string Directory_Number = "Directory_Number";
            /// <summary>
            /// NumberPlanName follows the PascalCase style, unlike the underscored names around it.
            /// </summary>
            public const string NumberPlanName = "NumberPlanName";
            public const string Button_Number = "Button_Number";
            public const string End_User = "End_User";
            public const string Device_Name = "Device_Name";
            public const string Description = "Description";
            public const string Device_Pool = "Device_Pool";
            public const string IP_Address = "IP_Address";
            public const string Status = "Status";
            public const string Status_Date = "Status_Date";
            /// <summary>
            /// The five CUCM_Miscellaneous columns are numbered 1 to 5 here, in
            /// CiscoMenuListPrimary and in CiscoPhone, using the same strings.
            /// </summary>
            public const string CUCM_Miscellaneous_1 = "CUCM_Miscellaneous_1";
            public const string CUCM_Miscellaneous_2 = "CUCM_Miscellaneous_2";
            public const string CUCM_Miscellaneous_3 = "CUCM_Miscellaneous_3";
            public const string CUCM_Miscellaneous_4 = "CUCM_Miscellaneous_4";
            public const string CUCM_Miscellaneous_5 = "CUCM_Miscellaneous_5";
            /// <summary>
            /// The last entry in Fields, and absent from CiscoMenuListPrimary.
            /// </summary>
            public const string Publishing = "Publishing";
        }
    }
}
