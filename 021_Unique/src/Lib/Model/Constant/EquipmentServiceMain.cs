/*
 * Names the EquipmentServiceMain table and its 27 columns as string constants: TableName for the
 * table, Fields for the full column list in declaration order, and Field for one constant per
 * column. EquipmentServiceMainDynamic carries the same names except Abbreviation, so a column
 * added here does not appear there unless it is added there too.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class EquipmentServiceMain
    {
        public const string TableName = @"EquipmentServiceMain";
        /// <summary>
        /// Index positions in this array follow the Field order; code that reads columns by
        /// position would shift if an entry were inserted in the middle.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "Equipment_or_Service_Name", "EquipmentServiceTypeGUID", "One_Time_Cost", "Recurring_Cost", "Zero_Cost_Billing_Policy", "Vendor_Import_Charge_Billing_Policy", "System_Charge_Billing_Policy", "Part_Number", "Part_Name", "Description", "VendorGUID", "Vendor_Equipment_Name", "ServiceProviderGUID", "ManufacturerGUID", "Abbreviation", "Medium_Safety_Stock_Level", "Low_Safety_Stock_Level", "TypeOfServiceGUID", "ReportCategoryGUID", "Category", "Notes", "ES_Misc_1", "ES_Misc_2", "ES_Misc_3", "ES_Misc_4", "ES_Misc_5" };

        /// <summary>
        /// Because these are const, their values are compiled into every caller; changing a string
        /// takes effect only in code that is rebuilt against it, not only in this library.
        /// </summary>
        public static class Field
        {
            public const string GUID = @"GUID";
            public const string Equipment_or_Service_Name = @"Equipment_or_Service_Name";
            public const string EquipmentServiceTypeGUID = @"EquipmentServiceTypeGUID";
            public const string One_Time_Cost = @"One_Time_Cost";
            public const string Recurring_Cost = @"Recurring_Cost";
            /// <summary>
            /// The three billing-policy columns share their names, less the Default_ prefix, with
            /// the default columns in EquipmentServiceType.
            /// </summary>
            public const string Zero_Cost_Billing_Policy = @"Zero_Cost_Billing_Policy";
            public const string Vendor_Import_Charge_Billing_Policy = @"Vendor_Import_Charge_Billing_Policy";
            public const string System_Charge_Billing_Policy = @"System_Charge_Billing_Policy";
            public const string Part_Number = @"Part_Number";
            public const string Part_Name = @"Part_Name";
            public const string Description = @"Description";
            public const string VendorGUID = @"VendorGUID";
            public const string Vendor_Equipment_Name = @"Vendor_Equipment_Name";
            public const string ServiceProviderGUID = @"ServiceProviderGUID";
            public const string ManufacturerGUID = @"ManufacturerGUID";
            public const string Abbreviation = @"Abbreviation";
            public const string Medium_Safety_Stock_Level = @"Medium_Safety_Stock_Level";
            public const string Low_Safety_Stock_Level = @"Low_Safety_Stock_Level";
            public const string TypeOfServiceGUID = @"TypeOfServiceGUID";
            public const string ReportCategoryGUID = @"ReportCategoryGUID";
            public const string Category = @"Category";
            public const string Notes = @"Notes";
            public const string ES_Misc_1 = @"ES_Misc_1";
            public const string ES_Misc_2 = @"ES_Misc_2";
            public const string ES_Misc_3 = @"ES_Misc_3";
            public const string ES_Misc_4 = @"ES_Misc_4";
            public const string ES_Misc_5 = @"ES_Misc_5";

        }
    }
}
