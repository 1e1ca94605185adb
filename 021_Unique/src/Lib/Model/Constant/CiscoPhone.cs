/*
 * Holds the table name and 26 field names for phones, as the ordered Fields array and as matching
 * Field constants. Model and template are kept as PhoneModelGUID and PhoneTemplateGUID columns,
 * which CiscoMenuList instead holds as Phone_Model and Phone_Template text. These are const
 * strings, so C# copies their values into any code that uses them. Renaming one means rebuilding
 * that code too.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoPhone
    {
        public const string TableName = "CiscoPhone";
        /// <summary>
        /// Holds 26 entries in the same order as the Field constants. GatewayMemberGuid is last,
        /// after Publishing, so appending a column puts it after GatewayMemberGuid rather than
        /// among the CUCM columns.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "CUCMGUID", "SwitchGUID", "Device_Name", "MAC_Address", "IP_Address", "Protocol", "Registration_Status", "PhoneModelGUID", "PhoneTemplateGUID", "Device_Pool", "SiteGUID", "OrganizationGUID", "End_User", "Description", "Sync_Status", "Status_Date", "Login_User_ID", "Device_Class", "CUCM_Miscellaneous_1", "CUCM_Miscellaneous_2", "CUCM_Miscellaneous_3", "CUCM_Miscellaneous_4", "CUCM_Miscellaneous_5", "Publishing", "GatewayMemberGuid" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CUCMGUID = "CUCMGUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Device_Name = "Device_Name";
            public const string MAC_Address = "MAC_Address";
            public const string IP_Address = "IP_Address";
            public const string Protocol = "Protocol";
            /// <summary>
            /// Registration_Status and Sync_Status are two separate columns; this table has no
            /// plain Status column.
            /// </summary>
            public const string Registration_Status = "Registration_Status";
            public const string PhoneModelGUID = "PhoneModelGUID";
            public const string PhoneTemplateGUID = "PhoneTemplateGUID";
            public const string Device_Pool = "Device_Pool";
            /// <summary>
            /// SiteGUID and OrganizationGUID match the strings used in CiscoPhoneBookLookup and
            /// CiscoMenuList.
            /// </summary>
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string End_User = "End_User";
            public const string Description = "Description";
            public const string Sync_Status = "Sync_Status";
            public const string Status_Date = "Status_Date";
            public const string Login_User_ID = "Login_User_ID";
            public const string Device_Class = "Device_Class";
            public const string CUCM_Miscellaneous_1 = "CUCM_Miscellaneous_1";
            public const string CUCM_Miscellaneous_2 = "CUCM_Miscellaneous_2";
            public const string CUCM_Miscellaneous_3 = "CUCM_Miscellaneous_3";
            public const string CUCM_Miscellaneous_4 = "CUCM_Miscellaneous_4";
            public const string CUCM_Miscellaneous_5 = "CUCM_Miscellaneous_5";
            public const string Publishing = "Publishing";
            /// <summary>
            /// Uses Guid casing, unlike the GUID casing of most other id columns here.
            /// </summary>
            public const string GatewayMemberGuid = "GatewayMemberGuid";
        }
    }
}
