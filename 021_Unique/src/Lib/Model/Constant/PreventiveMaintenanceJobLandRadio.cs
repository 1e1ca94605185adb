/*
 * Holds the PreventiveMaintenanceJobLandRadio table name and its 32 column names, both as the
 * ordered Fields array and as one const each in the nested Field class, in the same order. GUID
 * and PreventiveMaintenanceJobGUID lead, followed by Organization_Name and RadioType. The rest are
 * descriptive columns, most prefixed Radio_, with location columns such as Building, Room and
 * Alternate_Location mixed in. Keep both lists in step whenever a column changes.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobLandRadio {
        public const string TableName = "PreventiveMaintenanceJobLandRadio";

        /// <summary>
        /// The five Radio_Misc columns sit between Radio_Memo and Radio_Model_Description, and Room
        /// and Trunk_Capable come last. The order is therefore not alphabetical, and positional
        /// readers must follow it as written.
        /// </summary>
        public static readonly string[] Fields = {
            "GUID", "PreventiveMaintenanceJobGUID", "Organization_Name", "RadioType", "Building", "Alternate_Location", "Asset_Type", "Cage", "Classification_Code", "Commodity_Code", "Condition", "DoDAAC", "Dra", "PWCS_Equipment_Type", "Radio_Frequency", "Radio_Manufacturer", "Radio_Memo", "Radio_Misc_1", "Radio_Misc_2", "Radio_Misc_3", "Radio_Misc_4", "Radio_Misc_5", "Radio_Model_Description", "Radio_Model_Number", "Radio_Network", "Radio_Serial_Number", "Radio_Transmit", "Radio_User_Name", "Radio_User_Phone", "Radio_Vehicle", "Room", "Trunk_Capable"
        };

        public static class Field {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string Organization_Name = "Organization_Name";
            /// <summary>
            /// RadioType has no underscore while its neighbours do; the string must be used exactly
            /// as spelled.
            /// </summary>
            public const string RadioType = "RadioType";
            public const string Building = "Building";
            public const string Alternate_Location = "Alternate_Location";
            public const string Asset_Type = "Asset_Type";
            public const string Cage = "Cage";
            public const string Classification_Code = "Classification_Code";
            public const string Commodity_Code = "Commodity_Code";
            public const string Condition = "Condition";
            /// <summary>
            /// DoDAAC, Dra and PWCS_Equipment_Type keep their exact casing, which any
            /// case-sensitive lookup has to match.
            /// </summary>
            public const string DoDAAC = "DoDAAC";
            public const string Dra = "Dra";
            public const string PWCS_Equipment_Type = "PWCS_Equipment_Type";
            public const string Radio_Frequency = "Radio_Frequency";
            public const string Radio_Manufacturer = "Radio_Manufacturer";
            public const string Radio_Memo = "Radio_Memo";
            public const string Radio_Misc_1 = "Radio_Misc_1";
            public const string Radio_Misc_2 = "Radio_Misc_2";
            public const string Radio_Misc_3 = "Radio_Misc_3";
            public const string Radio_Misc_4 = "Radio_Misc_4";
            public const string Radio_Misc_5 = "Radio_Misc_5";
            public const string Radio_Model_Description = "Radio_Model_Description";
            public const string Radio_Model_Number = "Radio_Model_Number";
            public const string Radio_Network = "Radio_Network";
            public const string Radio_Serial_Number = "Radio_Serial_Number";
            public const string Radio_Transmit = "Radio_Transmit";
            public const string Radio_User_Name = "Radio_User_Name";
            public const string Radio_User_Phone = "Radio_User_Phone";
            public const string Radio_Vehicle = "Radio_Vehicle";
            public const string Room = "Room";
            public const string Trunk_Capable = "Trunk_Capable";
        }
    }
}
