/*
 * Holds the ConfiguredSetsLocationMisc table name and its 41 column names, kept twice: once as the
 * Fields array in a fixed order, and once as one Field constant per column. The two lists carry
 * the same strings in the same order, so any column added, renamed or removed has to be changed in
 * both places or they fall out of step.
 */
namespace Unique.Lib.Model.Constant
{
    public static class ConfiguredSetsLocationMisc
    {
        /// <summary>
        /// A const string is copied into the code that uses it when that code is compiled, so
        /// changing this value only reaches callers that are rebuilt.
        /// </summary>
        public const string TableName = "ConfiguredSetsLocationMisc";

        /// <summary>
        /// Order here matches the Field declarations below: 21 named location, switch, organization
        /// and emergency columns, then Set_Misc_1 through Set_Misc_20. Any code that pairs this
        /// array with values by position depends on that order.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID","SiteGUID","OrganizationGUID","Building_Name","Directory_Building_Name","Floor","Room","Jack","First_Connection","First_Pair","Primary_Number","Port_Name","SwitchGUID","Site","Switch_Name","Organization_Name","Trouble_Restoration_Priority","Emergency_Location_Extension","Emergency_Location_Building","Emergency_Location_Floor","Emergency_Location_Room","Set_Misc_1","Set_Misc_2","Set_Misc_3","Set_Misc_4","Set_Misc_5","Set_Misc_6","Set_Misc_7","Set_Misc_8","Set_Misc_9","Set_Misc_10","Set_Misc_11","Set_Misc_12","Set_Misc_13","Set_Misc_14","Set_Misc_15","Set_Misc_16","Set_Misc_17","Set_Misc_18","Set_Misc_19","Set_Misc_20"
        };

        /// <summary>
        /// Each constant's value equals its identifier, so a misspelled column name becomes a build
        /// error rather than a wrong string at run time.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Building_Name = "Building_Name";
            public const string Directory_Building_Name = "Directory_Building_Name";
            public const string Floor = "Floor";
            public const string Room = "Room";
            public const string Jack = "Jack";
            public const string First_Connection = "First_Connection";
            public const string First_Pair = "First_Pair";
            public const string Primary_Number = "Primary_Number";
            public const string Port_Name = "Port_Name";
            public const string SwitchGUID = "SwitchGUID";
            public const string Site = "Site";
            public const string Switch_Name = "Switch_Name";
            public const string Organization_Name = "Organization_Name";
            public const string Trouble_Restoration_Priority = "Trouble_Restoration_Priority";
            /// <summary>
            /// The four Emergency_Location columns come after Trouble_Restoration_Priority and
            /// before the misc block, in this class and in the Fields array alike.
            /// </summary>
            public const string Emergency_Location_Extension = "Emergency_Location_Extension";
            public const string Emergency_Location_Building = "Emergency_Location_Building";
            public const string Emergency_Location_Floor = "Emergency_Location_Floor";
            public const string Emergency_Location_Room = "Emergency_Location_Room";
            /// <summary>
            /// Twenty numbered generic columns, one constant each, numbered 1 to 20 with no gaps,
            /// matching the last twenty entries of the Fields array.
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
