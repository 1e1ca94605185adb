/*
 * Names the circuit search table and its 39 columns as string constants for code that refers to
 * that table. Fields lists every nested Field constant once, in declaration order, and each
 * constant's string is its own identifier through nameof. The PrimarySearchField_ column comes
 * third, before the four GUID-suffixed columns and TCOGuid. The SecondarySearchField_ columns fill
 * the rest, including twenty numbered miscellaneous ones. Everything is a compile-time constant
 * except the Fields array, which is created once with the type.
 */
namespace Unique.Lib.Model.Constant {
    public static class GlobalSearchCircuit  {
        /// <summary>
        /// Equal to the class name but written as a literal, so renaming the class does not change
        /// it. As a const, its value is compiled into callers.
        /// </summary>
        public const string TableName = "GlobalSearchCircuit";

        /// <summary>
        /// With 39 entries, index 0 is GUID and index 38 is
        /// SecondarySearchField_Telephone_Control_Officer_Group. Any change to Field must be
        /// repeated here to keep names and positions lined up.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.GUID
            , Field.SolrCategory
            , Field.PrimarySearchField_Circuit_Name
            , Field.CircuitTypeGUID
            , Field.SiteGUID
            , Field.OrganizationGUID
            , Field.SubscriberGUID
            , Field.TCOGuid
            , Field.SecondarySearchField_Circuit_Description
            , Field.SecondarySearchField_Default_Needed_Paths
            , Field.SecondarySearchField_Trouble_Restoration_Priority
            , Field.SecondarySearchField_Bandwidth
            , Field.SecondarySearchField_Circuit_Misc_1
            , Field.SecondarySearchField_Circuit_Misc_2
            , Field.SecondarySearchField_Circuit_Misc_3
            , Field.SecondarySearchField_Circuit_Misc_4
            , Field.SecondarySearchField_Circuit_Misc_5
            , Field.SecondarySearchField_Circuit_Misc_6
            , Field.SecondarySearchField_Circuit_Misc_7
            , Field.SecondarySearchField_Circuit_Misc_8
            , Field.SecondarySearchField_Circuit_Misc_9
            , Field.SecondarySearchField_Circuit_Misc_10
            , Field.SecondarySearchField_Circuit_Misc_11
            , Field.SecondarySearchField_Circuit_Misc_12
            , Field.SecondarySearchField_Circuit_Misc_13
            , Field.SecondarySearchField_Circuit_Misc_14
            , Field.SecondarySearchField_Circuit_Misc_15
            , Field.SecondarySearchField_Circuit_Misc_16
            , Field.SecondarySearchField_Circuit_Misc_17
            , Field.SecondarySearchField_Circuit_Misc_18
            , Field.SecondarySearchField_Circuit_Misc_19
            , Field.SecondarySearchField_Circuit_Misc_20
            , Field.SecondarySearchField_Notes
            , Field.SecondarySearchField_Site
            , Field.SecondarySearchField_Circuit_Type
            , Field.SecondarySearchField_Organization_Name
            , Field.SecondarySearchField_First_Name
            , Field.SecondarySearchField_Last_Name
            , Field.SecondarySearchField_Telephone_Control_Officer_Group
        };

        /// <summary>
        /// Every constant takes its value from nameof of itself, so the identifier and the column
        /// string cannot differ. Renaming a constant renames the column.
        /// </summary>
        public static class Field {
            public const string GUID = nameof(GUID);
            public const string SolrCategory = nameof(SolrCategory);
            public const string PrimarySearchField_Circuit_Name = nameof(PrimarySearchField_Circuit_Name);
            public const string CircuitTypeGUID = nameof(CircuitTypeGUID);
            public const string SiteGUID = nameof(SiteGUID);
            public const string OrganizationGUID = nameof(OrganizationGUID);
            public const string SubscriberGUID = nameof(SubscriberGUID);
            /// <summary>
            /// TCOGuid uses mixed-case Guid, unlike the GUID suffix of the other reference columns.
            /// nameof keeps that casing, so the string is TCOGuid, not TCOGUID.
            /// </summary>
            public const string TCOGuid = nameof(TCOGuid);
            public const string SecondarySearchField_Circuit_Description = nameof(SecondarySearchField_Circuit_Description);
            public const string SecondarySearchField_Default_Needed_Paths = nameof(SecondarySearchField_Default_Needed_Paths);
            /// <summary>
            /// Trouble_Restoration_Priority and Bandwidth are the last named columns before the
            /// numbered run. In Fields they sit at indexes 10 and 11.
            /// </summary>
            public const string SecondarySearchField_Trouble_Restoration_Priority = nameof(SecondarySearchField_Trouble_Restoration_Priority);
            public const string SecondarySearchField_Bandwidth = nameof(SecondarySearchField_Bandwidth);
            /// <summary>
            /// Circuit_Misc_1 to Circuit_Misc_20 run without gaps at indexes 12 to 31 of Fields.
            /// Inserting a column before them shifts every one of those positions by one.
            /// </summary>
            public const string SecondarySearchField_Circuit_Misc_1 = nameof(SecondarySearchField_Circuit_Misc_1);
            public const string SecondarySearchField_Circuit_Misc_2 = nameof(SecondarySearchField_Circuit_Misc_2);
            public const string SecondarySearchField_Circuit_Misc_3 = nameof(SecondarySearchField_Circuit_Misc_3);
            public const string SecondarySearchField_Circuit_Misc_4 = nameof(SecondarySearchField_Circuit_Misc_4);
            public const string SecondarySearchField_Circuit_Misc_5 = nameof(SecondarySearchField_Circuit_Misc_5);
            public const string SecondarySearchField_Circuit_Misc_6 = nameof(SecondarySearchField_Circuit_Misc_6);
            public const string SecondarySearchField_Circuit_Misc_7 = nameof(SecondarySearchField_Circuit_Misc_7);
            public const string SecondarySearchField_Circuit_Misc_8 = nameof(SecondarySearchField_Circuit_Misc_8);
            public const string SecondarySearchField_Circuit_Misc_9 = nameof(SecondarySearchField_Circuit_Misc_9);
            public const string SecondarySearchField_Circuit_Misc_10 = nameof(SecondarySearchField_Circuit_Misc_10);
            public const string SecondarySearchField_Circuit_Misc_11 = nameof(SecondarySearchField_Circuit_Misc_11);
            public const string SecondarySearchField_Circuit_Misc_12 = nameof(SecondarySearchField_Circuit_Misc_12);
            public const string SecondarySearchField_Circuit_Misc_13 = nameof(SecondarySearchField_Circuit_Misc_13);
            public const string SecondarySearchField_Circuit_Misc_14 = nameof(SecondarySearchField_Circuit_Misc_14);
            public const string SecondarySearchField_Circuit_Misc_15 = nameof(SecondarySearchField_Circuit_Misc_15);
            public const string SecondarySearchField_Circuit_Misc_16 = nameof(SecondarySearchField_Circuit_Misc_16);
            public const string SecondarySearchField_Circuit_Misc_17 = nameof(SecondarySearchField_Circuit_Misc_17);
            public const string SecondarySearchField_Circuit_Misc_18 = nameof(SecondarySearchField_Circuit_Misc_18);
            public const string SecondarySearchField_Circuit_Misc_19 = nameof(SecondarySearchField_Circuit_Misc_19);
            public const string SecondarySearchField_Circuit_Misc_20 = nameof(SecondarySearchField_Circuit_Misc_20);
            /// <summary>
            /// Notes comes directly after the miscellaneous run, at index 32. It is followed by
            /// Site, Circuit_Type, Organization_Name, First_Name and Last_Name at indexes 33 to 37.
            /// </summary>
            public const string SecondarySearchField_Notes = nameof(SecondarySearchField_Notes);
            public const string SecondarySearchField_Site = nameof(SecondarySearchField_Site);
            public const string SecondarySearchField_Circuit_Type = nameof(SecondarySearchField_Circuit_Type);
            public const string SecondarySearchField_Organization_Name = nameof(SecondarySearchField_Organization_Name);
            public const string SecondarySearchField_First_Name = nameof(SecondarySearchField_First_Name);
            public const string SecondarySearchField_Last_Name = nameof(SecondarySearchField_Last_Name);
            /// <summary>
            /// Last constant, at index 38. Its string matches the same-named constant in
            /// GlobalSearchOrganization, since both come from identical identifiers through nameof.
            /// </summary>
            public const string SecondarySearchField_Telephone_Control_Officer_Group = nameof(SecondarySearchField_Telephone_Control_Officer_Group);
        }
    }
}
