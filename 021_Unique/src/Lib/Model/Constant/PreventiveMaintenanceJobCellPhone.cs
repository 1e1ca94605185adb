/*
 * Names the PreventiveMaintenanceJobCellPhone table and its thirty-eight columns, the largest list
 * in this group. The table string is the plural PreventiveMaintenanceJobCellPhones, so callers
 * must use TableName and not the class name. Rows reference their job through
 * PreventiveMaintenanceJobGUID, and Field gives each column its own constant so that no caller
 * needs to know a position in Fields.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PreventiveMaintenanceJobCellPhone
    {
        public const string TableName = "PreventiveMaintenanceJobCellPhones";

        /// <summary>
        /// Thirty-eight names in Field order: two keys, eleven columns from Telephone_Number to
        /// Tariff, fourteen Cell_Misc columns, five Cell_Date columns, then six columns from
        /// End_User to Last_Name, giving 2 + 11 + 14 + 5 + 6 = 38.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "PreventiveMaintenanceJobGUID", "Telephone_Number", "Sim_Number", "PIN_Number",
            "Vendor", "Service_Provider", "Publishing_Option", "Job_Title", "Order_Number",
            "Purchase_Order_Number", "Purchase_Tracking_Number", "Tariff",
            "Cell_Misc_1", "Cell_Misc_2", "Cell_Misc_3", "Cell_Misc_4", "Cell_Misc_5", "Cell_Misc_6", "Cell_Misc_7",
            "Cell_Misc_9", "Cell_Misc_10", "Cell_Misc_11", "Cell_Misc_12", "Cell_Misc_13", "Cell_Misc_14", "Cell_Misc_15",
            "Cell_Date_1", "Cell_Date_2", "Cell_Date_3", "Cell_Date_4", "Cell_Date_5",
            "End_User", "Site", "Organization_Name", "Cell_Phone_Type", "First_Name", "Last_Name"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string Telephone_Number = "Telephone_Number";
            public const string Sim_Number = "Sim_Number";
            public const string PIN_Number = "PIN_Number";
            public const string Vendor = "Vendor";
            public const string Service_Provider = "Service_Provider";
            public const string Publishing_Option = "Publishing_Option";
            public const string Job_Title = "Job_Title";
            public const string Order_Number = "Order_Number";
            public const string Purchase_Order_Number = "Purchase_Order_Number";
            public const string Purchase_Tracking_Number = "Purchase_Tracking_Number";
            public const string Tariff = "Tariff";
            public const string Cell_Misc_1 = "Cell_Misc_1";
            public const string Cell_Misc_2 = "Cell_Misc_2";
            public const string Cell_Misc_3 = "Cell_Misc_3";
            public const string Cell_Misc_4 = "Cell_Misc_4";
            public const string Cell_Misc_5 = "Cell_Misc_5";
            public const string Cell_Misc_6 = "Cell_Misc_6";
            public const string Cell_Misc_7 = "Cell_Misc_7";
            public const string Cell_Misc_9 = "Cell_Misc_9";
            public const string Cell_Misc_10 = "Cell_Misc_10";
            public const string Cell_Misc_11 = "Cell_Misc_11";
            public const string Cell_Misc_12 = "Cell_Misc_12";
            public const string Cell_Misc_13 = "Cell_Misc_13";
            public const string Cell_Misc_14 = "Cell_Misc_14";
            public const string Cell_Misc_15 = "Cell_Misc_15";
            /// <summary>
            /// Cell_Date_1 to Cell_Date_5 form a numbered series separate from Cell_Misc, and each
            /// one is reached only through its own constant.
            /// </summary>
            public const string Cell_Date_1 = "Cell_Date_1";
            public const string Cell_Date_2 = "Cell_Date_2";
            public const string Cell_Date_3 = "Cell_Date_3";
            public const string Cell_Date_4 = "Cell_Date_4";
            public const string Cell_Date_5 = "Cell_Date_5";
            /// <summary>
            /// End_User, Site and Organization_Name are also column names in
            /// PreventiveMaintenanceJobCisco, and Site and Organization_Name also appear in the
            /// AS5300 and circuit sets.
            /// </summary>
            public const string End_User = "End_User";
            public const string Site = "Site";
            public const string Organization_Name = "Organization_Name";
            public const string Cell_Phone_Type = "Cell_Phone_Type";
            public const string First_Name = "First_Name";
            public const string Last_Name = "Last_Name";
        }
    }
}
