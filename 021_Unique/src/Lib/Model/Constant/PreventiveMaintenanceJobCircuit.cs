/*
 * Names the PreventiveMaintenanceJobCircuit column set: the plural table string
 * PreventiveMaintenanceJobCircuits and twenty-seven column names. Rows reference their job through
 * PreventiveMaintenanceJobGUID, and numbered misc columns take up most of the list.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PreventiveMaintenanceJobCircuit
    {
        public const string TableName = "PreventiveMaintenanceJobCircuits";

        /// <summary>
        /// Twenty-seven entries in Field order: two keys, five named columns from Circuit_Name to
        /// Organization_Name, then Circuit_Misc_1 through Circuit_Misc_20, giving 2 + 5 + 20 = 27.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "PreventiveMaintenanceJobGUID", "Circuit_Name", "Circuit_Description", "Circuit_Type",
            "Site", "Organization_Name",
            "Circuit_Misc_1", "Circuit_Misc_2", "Circuit_Misc_3", "Circuit_Misc_4", "Circuit_Misc_5",
            "Circuit_Misc_6", "Circuit_Misc_7", "Circuit_Misc_8", "Circuit_Misc_9", "Circuit_Misc_10",
            "Circuit_Misc_11", "Circuit_Misc_12", "Circuit_Misc_13", "Circuit_Misc_14", "Circuit_Misc_15",
            "Circuit_Misc_16", "Circuit_Misc_17", "Circuit_Misc_18", "Circuit_Misc_19", "Circuit_Misc_20"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string Circuit_Name = "Circuit_Name";
            public const string Circuit_Description = "Circuit_Description";
            public const string Circuit_Type = "Circuit_Type";
            /// <summary>
            /// Site and Organization_Name are spelled the same way as in the cell phone, Cisco and
            /// AS5300 sets, so one string serves all four.
            /// </summary>
            public const string Site = "Site";
            public const string Organization_Name = "Organization_Name";
            /// <summary>
            /// The misc suffixes run from 1 to 20 without zero padding, so a plain string sort puts
            /// Circuit_Misc_10 before Circuit_Misc_2; the order in Fields is numeric.
            /// </summary>
            public const string Circuit_Misc_1 = "Circuit_Misc_1";
            public const string Circuit_Misc_2 = "Circuit_Misc_2";
            public const string Circuit_Misc_3 = "Circuit_Misc_3";
            public const string Circuit_Misc_4 = "Circuit_Misc_4";
            public const string Circuit_Misc_5 = "Circuit_Misc_5";
            public const string Circuit_Misc_6 = "Circuit_Misc_6";
            public const string Circuit_Misc_7 = "Circuit_Misc_7";
            public const string Circuit_Misc_8 = "Circuit_Misc_8";
            public const string Circuit_Misc_9 = "Circuit_Misc_9";
            public const string Circuit_Misc_10 = "Circuit_Misc_10";
            public const string Circuit_Misc_11 = "Circuit_Misc_11";
            public const string Circuit_Misc_12 = "Circuit_Misc_12";
            public const string Circuit_Misc_13 = "Circuit_Misc_13";
            public const string Circuit_Misc_14 = "Circuit_Misc_14";
            public const string Circuit_Misc_15 = "Circuit_Misc_15";
            public const string Circuit_Misc_16 = "Circuit_Misc_16";
            public const string Circuit_Misc_17 = "Circuit_Misc_17";
            public const string Circuit_Misc_18 = "Circuit_Misc_18";
            public const string Circuit_Misc_19 = "Circuit_Misc_19";
            public const string Circuit_Misc_20 = "Circuit_Misc_20";
        }
    }
}
