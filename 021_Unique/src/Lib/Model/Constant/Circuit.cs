/*
 * Supplies the Circuit table name and its 53 field names. They come as an ordered array for code
 * that handles every field and as a nested class of constants, in the same order, for code that
 * names one. Eleven fixed names come first, followed by forty Circuit_Misc_n names, with Official
 * placed after Circuit_Misc_10 and Notes after Circuit_Misc_20. Because those two names break the
 * numbered run, index positions and misc numbers do not follow a single offset. Neither list is
 * generated from the other, so any change has to be made to both.
 */
using Unique.Lib.Model;
using Unique.Lib.Model.Constant;

namespace Unique.Lib.Model.Constant
{
    public static class Circuit
    {
        public const string TableName = "Circuit";

        /// <summary>
        /// Index layout: Circuit_Misc_1 to 10 sit at n + 10 (1 at 11, 10 at 20), and Official is at
        /// 21. Circuit_Misc_11 to 20 sit at n + 11 (11 at 22, 20 at 31), and Notes is at 32.
        /// Circuit_Misc_21 to 40 sit at n + 12 (21 at 33, 40 at 52). A loop over misc numbers that
        /// uses one offset would read Official or Notes at those positions.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "Circuit_Name",
            "CircuitTypeGUID",
            "SiteGUID",
            "OrganizationGUID",
            "SubscriberGUID",
            "TCOGuid",
            "Circuit_Description",
            "Default_Needed_Paths",
            "Trouble_Restoration_Priority",
            "Bandwidth",
            "Circuit_Misc_1",
            "Circuit_Misc_2",
            "Circuit_Misc_3",
            "Circuit_Misc_4",
            "Circuit_Misc_5",
            "Circuit_Misc_6",
            "Circuit_Misc_7",
            "Circuit_Misc_8",
            "Circuit_Misc_9",
            "Circuit_Misc_10",
            "Official",
            "Circuit_Misc_11",
            "Circuit_Misc_12",
            "Circuit_Misc_13",
            "Circuit_Misc_14",
            "Circuit_Misc_15",
            "Circuit_Misc_16",
            "Circuit_Misc_17",
            "Circuit_Misc_18",
            "Circuit_Misc_19",
            "Circuit_Misc_20",
            "Notes",
            "Circuit_Misc_21",
            "Circuit_Misc_22",
            "Circuit_Misc_23",
            "Circuit_Misc_24",
            "Circuit_Misc_25",
            "Circuit_Misc_26",
            "Circuit_Misc_27",
            "Circuit_Misc_28",
            "Circuit_Misc_29",
            "Circuit_Misc_30",
            "Circuit_Misc_31",
            "Circuit_Misc_32",
            "Circuit_Misc_33",
            "Circuit_Misc_34",
            "Circuit_Misc_35",
            "Circuit_Misc_36",
            "Circuit_Misc_37",
            "Circuit_Misc_38",
            "Circuit_Misc_39",
            "Circuit_Misc_40"
        };

        /// <summary>
        /// Constants are copied into calling code when it compiles, so a renamed value here reaches
        /// other assemblies only after they are rebuilt. The Fields array, by contrast, is read at
        /// run time.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Circuit_Name = "Circuit_Name";
            public const string CircuitTypeGUID = "CircuitTypeGUID";
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            /// <summary>
            /// This is spelled TCOGuid with lower-case "uid", unlike every other key name in this
            /// set, which ends in GUID. Case-sensitive comparisons need this exact spelling.
            /// </summary>
            public const string TCOGuid = "TCOGuid";
            public const string Circuit_Description = "Circuit_Description";
            public const string Default_Needed_Paths = "Default_Needed_Paths";
            public const string Trouble_Restoration_Priority = "Trouble_Restoration_Priority";
            public const string Bandwidth = "Bandwidth";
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
            /// <summary>
            /// Official sits between Circuit_Misc_10 and Circuit_Misc_11 here, as it does in
            /// Fields, at index 21.
            /// </summary>
            public const string Official = "Official";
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
            /// <summary>
            /// Notes sits between Circuit_Misc_20 and Circuit_Misc_21, at index 32 of Fields.
            /// </summary>
            public const string Notes = "Notes";
            public const string Circuit_Misc_21 = "Circuit_Misc_21";
            public const string Circuit_Misc_22 = "Circuit_Misc_22";
            public const string Circuit_Misc_23 = "Circuit_Misc_23";
            public const string Circuit_Misc_24 = "Circuit_Misc_24";
            public const string Circuit_Misc_25 = "Circuit_Misc_25";
            public const string Circuit_Misc_26 = "Circuit_Misc_26";
            public const string Circuit_Misc_27 = "Circuit_Misc_27";
            public const string Circuit_Misc_28 = "Circuit_Misc_28";
            public const string Circuit_Misc_29 = "Circuit_Misc_29";
            public const string Circuit_Misc_30 = "Circuit_Misc_30";
            public const string Circuit_Misc_31 = "Circuit_Misc_31";
            public const string Circuit_Misc_32 = "Circuit_Misc_32";
            public const string Circuit_Misc_33 = "Circuit_Misc_33";
            public const string Circuit_Misc_34 = "Circuit_Misc_34";
            public const string Circuit_Misc_35 = "Circuit_Misc_35";
            public const string Circuit_Misc_36 = "Circuit_Misc_36";
            public const string Circuit_Misc_37 = "Circuit_Misc_37";
            public const string Circuit_Misc_38 = "Circuit_Misc_38";
            public const string Circuit_Misc_39 = "Circuit_Misc_39";
            public const string Circuit_Misc_40 = "Circuit_Misc_40";
        }
    }
}
