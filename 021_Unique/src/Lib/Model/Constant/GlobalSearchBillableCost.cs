/*
 * Names one search table and its columns as string constants, so code that reads or writes that
 * table can refer to them without typing literal text. TableName holds the table name. The nested
 * Field class holds one constant per column. Fields collects all 32 of those constants into an
 * array, in the order Field declares them. Each Field constant is built with nameof, so its value
 * is exactly its own identifier. Apart from that array, which is created once when the type is
 * initialized, everything is a compile-time constant, and no call order is needed.
 */
namespace Unique.Lib.Model.Constant {
    public static class GlobalSearchBillableCost  {
        /// <summary>
        /// The table name is a plain literal that equals the class name but is not derived from it,
        /// so renaming the class leaves it unchanged. Because it is a const, assemblies that use it
        /// copy the value in at compile time and must be rebuilt to pick up a new one.
        /// </summary>
        public const string TableName = "GlobalSearchBillableCost";

        /// <summary>
        /// Lists each of the 32 Field constants exactly once, in declaration order, so any code
        /// that walks this array sees the columns in that order. A constant added to Field is not
        /// part of this list until it is also written here.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.GUID
            , Field.SolrCategory
            , Field.EquipmentServiceTypeGUID
            , Field.VendorGUID
            , Field.ServiceProviderGUID
            , Field.ManufacturerGUID
            , Field.TypeOfServiceGUID
            , Field.ReportCategoryGUID
            , Field.PrimarySearchField_Equipment_Name
            , Field.SecondarySearchField_Vendor_Equipment_Name
            , Field.SecondarySearchField_Part_Name
            , Field.SecondarySearchField_Part_Number
            , Field.SecondarySearchField_Description
            , Field.SecondarySearchField_Abbreviation
            , Field.SecondarySearchField_One_Time_Cost
            , Field.SecondarySearchField_Recurring_Cost
            , Field.SecondarySearchField_Zero_Cost_Billing_Policy
            , Field.SecondarySearchField_Medium_Safety_Stock_Level
            , Field.SecondarySearchField_Low_Safety_Stock_Level
            , Field.SecondarySearchField_Category
            , Field.SecondarySearchField_Notes
            , Field.SecondarySearchField_ES_Misc_1
            , Field.SecondarySearchField_ES_Misc_2
            , Field.SecondarySearchField_ES_Misc_3
            , Field.SecondarySearchField_ES_Misc_4
            , Field.SecondarySearchField_ES_Misc_5
            , Field.SecondarySearchField_Equipment_Or_Service_Type
            , Field.SecondarySearchField_Vendor_Name
            , Field.SecondarySearchField_ServiceProvider_Name
            , Field.SecondarySearchField_Manufacturer_Name
            , Field.SecondarySearchField_Type_of_Service_Name
            , Field.SecondarySearchField_Report_Category
        };

        /// <summary>
        /// Every constant below is declared as nameof of itself, so its string matches its
        /// identifier character for character, and renaming a constant renames the column it stands
        /// for. The names fall into GUID, SolrCategory, GUID-suffixed names, exactly one
        /// PrimarySearchField_ name and SecondarySearchField_ names.
        /// </summary>
        public static class Field {
            public const string GUID = nameof(GUID);
            public const string SolrCategory = nameof(SolrCategory);
            public const string EquipmentServiceTypeGUID = nameof(EquipmentServiceTypeGUID);
            public const string VendorGUID = nameof(VendorGUID);
            public const string ServiceProviderGUID = nameof(ServiceProviderGUID);
            public const string ManufacturerGUID = nameof(ManufacturerGUID);
            public const string TypeOfServiceGUID = nameof(TypeOfServiceGUID);
            public const string ReportCategoryGUID = nameof(ReportCategoryGUID);
            /// <summary>
            /// The only PrimarySearchField_ constant in this class. It comes right after the last
            /// GUID-suffixed column, both here and in Fields, at index 8.
            /// </summary>
            public const string PrimarySearchField_Equipment_Name = nameof(PrimarySearchField_Equipment_Name);
            public const string SecondarySearchField_Vendor_Equipment_Name = nameof(SecondarySearchField_Vendor_Equipment_Name);
            public const string SecondarySearchField_Part_Name = nameof(SecondarySearchField_Part_Name);
            public const string SecondarySearchField_Part_Number = nameof(SecondarySearchField_Part_Number);
            public const string SecondarySearchField_Description = nameof(SecondarySearchField_Description);
            public const string SecondarySearchField_Abbreviation = nameof(SecondarySearchField_Abbreviation);
            public const string SecondarySearchField_One_Time_Cost = nameof(SecondarySearchField_One_Time_Cost);
            public const string SecondarySearchField_Recurring_Cost = nameof(SecondarySearchField_Recurring_Cost);
            public const string SecondarySearchField_Zero_Cost_Billing_Policy = nameof(SecondarySearchField_Zero_Cost_Billing_Policy);
            public const string SecondarySearchField_Medium_Safety_Stock_Level = nameof(SecondarySearchField_Medium_Safety_Stock_Level);
            public const string SecondarySearchField_Low_Safety_Stock_Level = nameof(SecondarySearchField_Low_Safety_Stock_Level);
            public const string SecondarySearchField_Category = nameof(SecondarySearchField_Category);
            public const string SecondarySearchField_Notes = nameof(SecondarySearchField_Notes);
            /// <summary>
            /// ES_Misc_1 to ES_Misc_5 run without a gap, and Fields lists them in that numeric
            /// order at indexes 20 to 24.
            /// </summary>
            public const string SecondarySearchField_ES_Misc_1 = nameof(SecondarySearchField_ES_Misc_1);
            public const string SecondarySearchField_ES_Misc_2 = nameof(SecondarySearchField_ES_Misc_2);
            public const string SecondarySearchField_ES_Misc_3 = nameof(SecondarySearchField_ES_Misc_3);
            public const string SecondarySearchField_ES_Misc_4 = nameof(SecondarySearchField_ES_Misc_4);
            public const string SecondarySearchField_ES_Misc_5 = nameof(SecondarySearchField_ES_Misc_5);
            public const string SecondarySearchField_Equipment_Or_Service_Type = nameof(SecondarySearchField_Equipment_Or_Service_Type);
            public const string SecondarySearchField_Vendor_Name = nameof(SecondarySearchField_Vendor_Name);
            public const string SecondarySearchField_ServiceProvider_Name = nameof(SecondarySearchField_ServiceProvider_Name);
            public const string SecondarySearchField_Manufacturer_Name = nameof(SecondarySearchField_Manufacturer_Name);
            public const string SecondarySearchField_Type_of_Service_Name = nameof(SecondarySearchField_Type_of_Service_Name);
            /// <summary>
            /// Last constant and last entry of Fields, at index 31, which gives the array its
            /// length of 32. A column appended after it must also be appended to Fields to keep the
            /// two in the same order.
            /// </summary>
            public const string SecondarySearchField_Report_Category = nameof(SecondarySearchField_Report_Category);
        }
    }
}
