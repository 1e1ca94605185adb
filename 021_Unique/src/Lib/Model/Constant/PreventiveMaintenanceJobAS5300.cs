/*
 * Holds the PreventiveMaintenanceJobAS5300 table name and its twenty column names; rows point to
 * their job through PreventiveMaintenanceJobGUID, and Field lets callers name a single column
 * without an index into Fields.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PreventiveMaintenanceJobAS5300
    {
        public const string TableName = "PreventiveMaintenanceJobAS5300";

        /// <summary>
        /// Twenty entries in Field order: two keys, then Site, Organization_Name and Switch_Name,
        /// six columns from Directory_Number to Last_Name, EMail_Address, two AS5300 columns, five
        /// misc columns and Publishing, giving 2 + 3 + 6 + 1 + 2 + 5 + 1 = 20.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "PreventiveMaintenanceJobGUID", "Site", "Organization_Name", "Switch_Name",
            "Directory_Number", "Domain", "Type", "User_Directory_Number", "First_Name", "Last_Name",
            "EMail_Address", "AS5300_Port", "AS5300_Call_Pickup_Group",
            "AS5300_Misc_1", "AS5300_Misc_2", "AS5300_Misc_3", "AS5300_Misc_4", "AS5300_Misc_5", "Publishing"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string Site = "Site";
            public const string Organization_Name = "Organization_Name";
            public const string Switch_Name = "Switch_Name";
            public const string Directory_Number = "Directory_Number";
            public const string Domain = "Domain";
            public const string Type = "Type";
            public const string User_Directory_Number = "User_Directory_Number";
            public const string First_Name = "First_Name";
            public const string Last_Name = "Last_Name";
            /// <summary>
            /// Spelled EMail_Address with a capital M, while PreventiveMaintenanceJobEmail uses
            /// Email_Address, so a case-sensitive lookup will not treat them as the same column.
            /// </summary>
            public const string EMail_Address = "EMail_Address";
            public const string AS5300_Port = "AS5300_Port";
            public const string AS5300_Call_Pickup_Group = "AS5300_Call_Pickup_Group";
            public const string AS5300_Misc_1 = "AS5300_Misc_1";
            public const string AS5300_Misc_2 = "AS5300_Misc_2";
            public const string AS5300_Misc_3 = "AS5300_Misc_3";
            public const string AS5300_Misc_4 = "AS5300_Misc_4";
            public const string AS5300_Misc_5 = "AS5300_Misc_5";
            public const string Publishing = "Publishing";
        }
    }
}
