/*
 * Holds the ConfiguredSetsSwitch table name and its 15 column names, both as the ordered Fields
 * array and as Field constants declared in the same order, so the two can be checked against each
 * other entry by entry.
 */
namespace Unique.Lib.Model.Constant
{
    public static class ConfiguredSetsSwitch
    {
        public const string TableName = "ConfiguredSetsSwitch";

        public static readonly string[] Fields = new string[]
        {
            "GUID","SiteGUID","SwitchGUID","Button_Number","Button_Type","Directory_Number","ClassOfServiceGUID","CosGUID","ClassOfRestrictionGUID","CorGUID","Customer_Group","Customer_SubGroup","Display_Name","Primary_Number","Port_Name"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Button_Number = "Button_Number";
            public const string Button_Type = "Button_Type";
            public const string Directory_Number = "Directory_Number";
            /// <summary>
            /// ClassOfServiceGUID and CosGUID, like ClassOfRestrictionGUID and CorGUID below, are
            /// separate columns with distinct strings, not aliases of each other.
            /// </summary>
            public const string ClassOfServiceGUID = "ClassOfServiceGUID";
            public const string CosGUID = "CosGUID";
            public const string ClassOfRestrictionGUID = "ClassOfRestrictionGUID";
            public const string CorGUID = "CorGUID";
            public const string Customer_Group = "Customer_Group";
            public const string Customer_SubGroup = "Customer_SubGroup";
            public const string Display_Name = "Display_Name";
            /// <summary>
            /// Primary_Number and Port_Name also appear in ConfiguredSetsLocationMisc with the same
            /// strings.
            /// </summary>
            public const string Primary_Number = "Primary_Number";
            public const string Port_Name = "Port_Name";
        }
    }
}
