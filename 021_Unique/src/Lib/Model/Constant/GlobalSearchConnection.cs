/*
 * Names the connection search table and its 30 columns as string constants. Fields lists every
 * nested Field constant once, in declaration order, and each constant's value is its own
 * identifier produced by nameof. GUID and SolrCategory come first, then two GUID-suffixed columns,
 * one PrimarySearchField_ column, three descriptive SecondarySearchField_ columns, twenty numbered
 * miscellaneous columns and two name columns. Only the Fields array is created at run time, once
 * with the type. The rest are compile-time constants.
 */
namespace Unique.Lib.Model.Constant {
    public static class GlobalSearchConnection  {
        /// <summary>
        /// The literal equals the class name without being derived from it. Callers embed this
        /// const when they compile.
        /// </summary>
        public const string TableName = "GlobalSearchConnection";

        /// <summary>
        /// Holds 30 entries. The primary column is at index 4, Connection_Misc_1 at 8 and
        /// Connection_Misc_20 at 27, with Site and Connection_Type at 28 and 29.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.GUID
            , Field.SolrCategory
            , Field.SiteGUID
            , Field.ConnectionTypeGUID
            , Field.PrimarySearchField_Connection_Name
            , Field.SecondarySearchField_Connection_Definition
            , Field.SecondarySearchField_Path_Definition
            , Field.SecondarySearchField_Bandwidth
            , Field.SecondarySearchField_Connection_Misc_1
            , Field.SecondarySearchField_Connection_Misc_2
            , Field.SecondarySearchField_Connection_Misc_3
            , Field.SecondarySearchField_Connection_Misc_4
            , Field.SecondarySearchField_Connection_Misc_5
            , Field.SecondarySearchField_Connection_Misc_6
            , Field.SecondarySearchField_Connection_Misc_7
            , Field.SecondarySearchField_Connection_Misc_8
            , Field.SecondarySearchField_Connection_Misc_9
            , Field.SecondarySearchField_Connection_Misc_10
            , Field.SecondarySearchField_Connection_Misc_11
            , Field.SecondarySearchField_Connection_Misc_12
            , Field.SecondarySearchField_Connection_Misc_13
            , Field.SecondarySearchField_Connection_Misc_14
            , Field.SecondarySearchField_Connection_Misc_15
            , Field.SecondarySearchField_Connection_Misc_16
            , Field.SecondarySearchField_Connection_Misc_17
            , Field.SecondarySearchField_Connection_Misc_18
            , Field.SecondarySearchField_Connection_Misc_19
            , Field.SecondarySearchField_Connection_Misc_20
            , Field.SecondarySearchField_Site
            , Field.SecondarySearchField_Connection_Type
        };

        /// <summary>
        /// Each constant is nameof of itself, so identifier and string always match. A constant
        /// added here is missing from Fields until it is added there too.
        /// </summary>
        public static class Field {
            public const string GUID = nameof(GUID);
            public const string SolrCategory = nameof(SolrCategory);
            public const string SiteGUID = nameof(SiteGUID);
            public const string ConnectionTypeGUID = nameof(ConnectionTypeGUID);
            public const string PrimarySearchField_Connection_Name = nameof(PrimarySearchField_Connection_Name);
            public const string SecondarySearchField_Connection_Definition = nameof(SecondarySearchField_Connection_Definition);
            public const string SecondarySearchField_Path_Definition = nameof(SecondarySearchField_Path_Definition);
            /// <summary>
            /// Bandwidth has the same identifier, and so the same string, as the Bandwidth constant
            /// in GlobalSearchCircuit.
            /// </summary>
            public const string SecondarySearchField_Bandwidth = nameof(SecondarySearchField_Bandwidth);
            /// <summary>
            /// Connection_Misc_1 to Connection_Misc_20 run without a gap, declared and listed in
            /// Fields in numeric order.
            /// </summary>
            public const string SecondarySearchField_Connection_Misc_1 = nameof(SecondarySearchField_Connection_Misc_1);
            public const string SecondarySearchField_Connection_Misc_2 = nameof(SecondarySearchField_Connection_Misc_2);
            public const string SecondarySearchField_Connection_Misc_3 = nameof(SecondarySearchField_Connection_Misc_3);
            public const string SecondarySearchField_Connection_Misc_4 = nameof(SecondarySearchField_Connection_Misc_4);
            public const string SecondarySearchField_Connection_Misc_5 = nameof(SecondarySearchField_Connection_Misc_5);
            public const string SecondarySearchField_Connection_Misc_6 = nameof(SecondarySearchField_Connection_Misc_6);
            public const string SecondarySearchField_Connection_Misc_7 = nameof(SecondarySearchField_Connection_Misc_7);
            public const string SecondarySearchField_Connection_Misc_8 = nameof(SecondarySearchField_Connection_Misc_8);
            public const string SecondarySearchField_Connection_Misc_9 = nameof(SecondarySearchField_Connection_Misc_9);
            public const string SecondarySearchField_Connection_Misc_10 = nameof(SecondarySearchField_Connection_Misc_10);
            public const string SecondarySearchField_Connection_Misc_11 = nameof(SecondarySearchField_Connection_Misc_11);
            public const string SecondarySearchField_Connection_Misc_12 = nameof(SecondarySearchField_Connection_Misc_12);
            public const string SecondarySearchField_Connection_Misc_13 = nameof(SecondarySearchField_Connection_Misc_13);
            public const string SecondarySearchField_Connection_Misc_14 = nameof(SecondarySearchField_Connection_Misc_14);
            public const string SecondarySearchField_Connection_Misc_15 = nameof(SecondarySearchField_Connection_Misc_15);
            public const string SecondarySearchField_Connection_Misc_16 = nameof(SecondarySearchField_Connection_Misc_16);
            public const string SecondarySearchField_Connection_Misc_17 = nameof(SecondarySearchField_Connection_Misc_17);
            public const string SecondarySearchField_Connection_Misc_18 = nameof(SecondarySearchField_Connection_Misc_18);
            public const string SecondarySearchField_Connection_Misc_19 = nameof(SecondarySearchField_Connection_Misc_19);
            public const string SecondarySearchField_Connection_Misc_20 = nameof(SecondarySearchField_Connection_Misc_20);
            public const string SecondarySearchField_Site = nameof(SecondarySearchField_Site);
            /// <summary>
            /// Last constant and last entry of Fields, at index 29.
            /// </summary>
            public const string SecondarySearchField_Connection_Type = nameof(SecondarySearchField_Connection_Type);
        }
    }
}
