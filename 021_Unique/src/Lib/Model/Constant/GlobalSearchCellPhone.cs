/*
 * Names the cell phone search table and its 41 columns as string constants. Fields holds every
 * nested Field constant once, in the order they are declared. Each constant's value is its
 * identifier, produced by nameof. The PrimarySearchField_ column comes third, right after GUID and
 * SolrCategory and before the GUID-suffixed columns. Two columns, Vendor and Service_Provider,
 * have neither a GUID suffix nor a search-field prefix. Only the Fields array is built at run
 * time, once with the type.
 */
namespace Unique.Lib.Model.Constant {
    public static class GlobalSearchCellPhone  {
        /// <summary>
        /// A literal equal to the class name, not derived from it. Callers embed this const at
        /// compile time.
        /// </summary>
        public const string TableName = "GlobalSearchCellPhone";

        /// <summary>
        /// The GUID-suffixed columns are not together here. SiteGUID and CellPhoneTypeGUID sit at
        /// indexes 3 and 4, before the SIM number. OrganizationGUID and SubscriberGUID sit at 9 and
        /// 10, after the publishing option. Code that relies on position must follow this exact
        /// order.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.GUID
            , Field.SolrCategory
            , Field.PrimarySearchField_Telephone_Number
            , Field.SiteGUID
            , Field.CellPhoneTypeGUID
            , Field.SecondarySearchField_Sim_Number
            , Field.Vendor
            , Field.Service_Provider
            , Field.SecondarySearchField_Publishing_Option
            , Field.OrganizationGUID
            , Field.SubscriberGUID
            , Field.SecondarySearchField_Job_Title
            , Field.SecondarySearchField_Order_Number
            , Field.SecondarySearchField_Purchase_Order_Number
            , Field.SecondarySearchField_Cell_Misc_1
            , Field.SecondarySearchField_Cell_Misc_2
            , Field.SecondarySearchField_Cell_Misc_3
            , Field.SecondarySearchField_Cell_Misc_4
            , Field.SecondarySearchField_Cell_Misc_5
            , Field.SecondarySearchField_Cell_Misc_6
            , Field.SecondarySearchField_Cell_Misc_7
            , Field.SecondarySearchField_Cell_Misc_8
            , Field.SecondarySearchField_Cell_Misc_9
            , Field.SecondarySearchField_Cell_Misc_10
            , Field.SecondarySearchField_Cell_Misc_11
            , Field.SecondarySearchField_Cell_Misc_12
            , Field.SecondarySearchField_Cell_Misc_13
            , Field.SecondarySearchField_Cell_Misc_14
            , Field.SecondarySearchField_Cell_Misc_15
            , Field.DateSearchField_Cell_Date_1
            , Field.DateSearchField_Cell_Date_2
            , Field.DateSearchField_Cell_Date_3
            , Field.DateSearchField_Cell_Date_4
            , Field.DateSearchField_Cell_Date_5
            , Field.SecondarySearchField_Site
            , Field.SecondarySearchField_Organization_Name
            , Field.SecondarySearchField_First_Name
            , Field.SecondarySearchField_Last_Name
            , Field.SecondarySearchField_Cell_Phone_Type
            , Field.SecondarySearchField_Vendor_Name
            , Field.SecondarySearchField_ServiceProvider_Name
        };

        /// <summary>
        /// Each constant equals its own name through nameof, so renaming one changes the column
        /// string. A constant added here stays out of Fields until it is also listed there.
        /// </summary>
        public static class Field {
            public const string GUID = nameof(GUID);
            public const string SolrCategory = nameof(SolrCategory);
            public const string PrimarySearchField_Telephone_Number = nameof(PrimarySearchField_Telephone_Number);
            public const string SiteGUID = nameof(SiteGUID);
            public const string CellPhoneTypeGUID = nameof(CellPhoneTypeGUID);
            public const string SecondarySearchField_Sim_Number = nameof(SecondarySearchField_Sim_Number);
            /// <summary>
            /// Vendor and Service_Provider have no prefix or GUID suffix, and their strings are
            /// exactly those identifiers. They are separate from SecondarySearchField_Vendor_Name
            /// and SecondarySearchField_ServiceProvider_Name at the end of the class.
            /// </summary>
            public const string Vendor = nameof(Vendor);
            public const string Service_Provider = nameof(Service_Provider);
            public const string SecondarySearchField_Publishing_Option = nameof(SecondarySearchField_Publishing_Option);
            public const string OrganizationGUID = nameof(OrganizationGUID);
            public const string SubscriberGUID = nameof(SubscriberGUID);
            public const string SecondarySearchField_Job_Title = nameof(SecondarySearchField_Job_Title);
            public const string SecondarySearchField_Order_Number = nameof(SecondarySearchField_Order_Number);
            public const string SecondarySearchField_Purchase_Order_Number = nameof(SecondarySearchField_Purchase_Order_Number);
            /// <summary>
            /// Cell_Misc_1 to Cell_Misc_15 form an unbroken run of fifteen. In Fields, Cell_Misc_1
            /// is at index 14 and Cell_Misc_15 at index 28.
            /// </summary>
            public const string SecondarySearchField_Cell_Misc_1 = nameof(SecondarySearchField_Cell_Misc_1);
            public const string SecondarySearchField_Cell_Misc_2 = nameof(SecondarySearchField_Cell_Misc_2);
            public const string SecondarySearchField_Cell_Misc_3 = nameof(SecondarySearchField_Cell_Misc_3);
            public const string SecondarySearchField_Cell_Misc_4 = nameof(SecondarySearchField_Cell_Misc_4);
            public const string SecondarySearchField_Cell_Misc_5 = nameof(SecondarySearchField_Cell_Misc_5);
            public const string SecondarySearchField_Cell_Misc_6 = nameof(SecondarySearchField_Cell_Misc_6);
            public const string SecondarySearchField_Cell_Misc_7 = nameof(SecondarySearchField_Cell_Misc_7);
            public const string SecondarySearchField_Cell_Misc_8 = nameof(SecondarySearchField_Cell_Misc_8);
            public const string SecondarySearchField_Cell_Misc_9 = nameof(SecondarySearchField_Cell_Misc_9);
            public const string SecondarySearchField_Cell_Misc_10 = nameof(SecondarySearchField_Cell_Misc_10);
            public const string SecondarySearchField_Cell_Misc_11 = nameof(SecondarySearchField_Cell_Misc_11);
            public const string SecondarySearchField_Cell_Misc_12 = nameof(SecondarySearchField_Cell_Misc_12);
            public const string SecondarySearchField_Cell_Misc_13 = nameof(SecondarySearchField_Cell_Misc_13);
            public const string SecondarySearchField_Cell_Misc_14 = nameof(SecondarySearchField_Cell_Misc_14);
            public const string SecondarySearchField_Cell_Misc_15 = nameof(SecondarySearchField_Cell_Misc_15);
            /// <summary>
            /// The five DateSearchField_ columns follow the miscellaneous run directly, at indexes
            /// 29 to 33 of Fields. They are the only date-prefixed names in this class.
            /// </summary>
            public const string DateSearchField_Cell_Date_1 = nameof(DateSearchField_Cell_Date_1);
            public const string DateSearchField_Cell_Date_2 = nameof(DateSearchField_Cell_Date_2);
            public const string DateSearchField_Cell_Date_3 = nameof(DateSearchField_Cell_Date_3);
            public const string DateSearchField_Cell_Date_4 = nameof(DateSearchField_Cell_Date_4);
            public const string DateSearchField_Cell_Date_5 = nameof(DateSearchField_Cell_Date_5);
            public const string SecondarySearchField_Site = nameof(SecondarySearchField_Site);
            public const string SecondarySearchField_Organization_Name = nameof(SecondarySearchField_Organization_Name);
            public const string SecondarySearchField_First_Name = nameof(SecondarySearchField_First_Name);
            public const string SecondarySearchField_Last_Name = nameof(SecondarySearchField_Last_Name);
            public const string SecondarySearchField_Cell_Phone_Type = nameof(SecondarySearchField_Cell_Phone_Type);
            public const string SecondarySearchField_Vendor_Name = nameof(SecondarySearchField_Vendor_Name);
            /// <summary>
            /// Last constant, at index 40 of Fields, which gives the array its length of 41.
            /// </summary>
            public const string SecondarySearchField_ServiceProvider_Name = nameof(SecondarySearchField_ServiceProvider_Name);
        }
    }
}
