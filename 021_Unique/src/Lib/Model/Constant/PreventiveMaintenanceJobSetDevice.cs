/*
 * Holds the table name and 30 column names for PreventiveMaintenanceJobSetDevice, as the ordered
 * Fields array and as one const per column in Field, in the same order. GUID and
 * PreventiveMaintenanceJobGUID lead, eight descriptive columns follow, and twenty numbered
 * Set_Misc columns close the list. Any added column belongs in both lists.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobSetDevice {
        /// <summary>
        /// The table name ends in Devices, plural, while the class name is singular, so neither can
        /// stand in for the other.
        /// </summary>
        public const string TableName = "PreventiveMaintenanceJobSetDevices";

        public static readonly string[] Fields = {
            "GUID", "PreventiveMaintenanceJobGUID", "Primary_Number", "Button_Number", "Port_Name", "Site", "Organization_Name", "Switch_Name", "Primary_Number_Button", "Set_Name_In_Switch", "Set_Misc_1", "Set_Misc_2", "Set_Misc_3", "Set_Misc_4", "Set_Misc_5", "Set_Misc_6", "Set_Misc_7", "Set_Misc_8", "Set_Misc_9", "Set_Misc_10", "Set_Misc_11", "Set_Misc_12", "Set_Misc_13", "Set_Misc_14", "Set_Misc_15", "Set_Misc_16", "Set_Misc_17", "Set_Misc_18", "Set_Misc_19", "Set_Misc_20"
        };

        public static class Field {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string Primary_Number = "Primary_Number";
            public const string Button_Number = "Button_Number";
            public const string Port_Name = "Port_Name";
            public const string Site = "Site";
            public const string Organization_Name = "Organization_Name";
            public const string Switch_Name = "Switch_Name";
            /// <summary>
            /// Primary_Number_Button is a separate column, distinct from Primary_Number and
            /// Button_Number listed earlier.
            /// </summary>
            public const string Primary_Number_Button = "Primary_Number_Button";
            public const string Set_Name_In_Switch = "Set_Name_In_Switch";
            /// <summary>
            /// Set_Misc_1 to Set_Misc_20 run with no gap. In Fields they take positions 11 to 30,
            /// counting from 1, after the ten leading columns.
            /// </summary>
            public const string Set_Misc_1 = "Set_Misc_1";
            public const string Set_Misc_2 = "Set_Misc_2";
            public const string Set_Misc_3 = "Set_Misc_3";
            public const string Set_Misc_4 = "Set_Misc_4";
            public const string Set_Misc_5 = "Set_Misc_5";
            public const string Set_Misc_6 = "Set_Misc_6";
            public const string Set_Misc_7 = "Set_Misc_7";
            public const string Set_Misc_8 = "Set_Misc_8";
            public const string Set_Misc_9 = "Set_Misc_9";
            public const string Set_Misc_10 = "Set_Misc_10";
            public const string Set_Misc_11 = "Set_Misc_11";
            public const string Set_Misc_12 = "Set_Misc_12";
            public const string Set_Misc_13 = "Set_Misc_13";
            public const string Set_Misc_14 = "Set_Misc_14";
            public const string Set_Misc_15 = "Set_Misc_15";
            public const string Set_Misc_16 = "Set_Misc_16";
            public const string Set_Misc_17 = "Set_Misc_17";
            public const string Set_Misc_18 = "Set_Misc_18";
            public const string Set_Misc_19 = "Set_Misc_19";
            public const string Set_Misc_20 = "Set_Misc_20";
        }
    }
}
