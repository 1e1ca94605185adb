/*
 * Holds the names for the EquipmentServiceBilledRecurringHistory record set: TableName, 31 Field
 * constants, and a Fields array listing them in declaration order. Unlike the two billed classes,
 * its list opens with cost and billing-policy names rather than GUID. Each of three policy names,
 * Zero_Cost, Vendor_Import_Charge and System_Charge, appears both plain and with a Default_
 * prefix.
 */
namespace Unique.Lib.Model.Constant {
    public static class EquipmentServiceBilledRecurringHistory {
        /// <summary>
        /// A const, inlined into readers at compile time, so a changed value needs those readers
        /// rebuilt.
        /// </summary>
        public const string TableName = "EquipmentServiceBilledRecurringHistory";

        /// <summary>
        /// Fields[0] here is Allow_Cost_Adjustment, and GUID is the fourteenth entry, unlike the
        /// billed classes where GUID comes first. Code that reads this array by position has to use
        /// this order. The array's elements stay writable even though the field is readonly.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.Allow_Cost_Adjustment,
            Field.BilledAssignmentAccountGUID,
            Field.Last_Bill_Date,
            Field.One_Time_Cost,
            Field.Recurring_Cost,
            Field.BillableCostTypeGUID,
            Field.TypeOfServiceGUID,
            Field.Zero_Cost_Billing_Policy,
            Field.Default_Zero_Cost_Billing_Policy,
            Field.Vendor_Import_Charge_Billing_Policy,
            Field.System_Charge_Billing_Policy,
            Field.Default_Vendor_Import_Charge_Billing_Policy,
            Field.Default_System_Charge_Billing_Policy,
            Field.GUID,
            Field.BilledAssignmentGUID,
            Field.EquipmentServiceItemGUID,
            Field.Install_Date,
            Field.Delete_Date,
            Field.Adjusted_One_Time_Cost,
            Field.Adjusted_Recurring_Cost,
            Field.Quantity,
            Field.Location,
            Field.WorkOrderGUID,
            Field.WorkPackageGUID,
            Field.VendorMediaImportProjectGUID,
            Field.VendorMediaImportPrjFileGUID,
            Field.VendorMediaImportPrjGroupGUID,
            Field.TechnicianGUID,
            Field.Notes,
            Field.Imported_Foreign_Currency_One_Time_Cost,
            Field.Imported_Foreign_Currency_Recurring_Cost
        };

        /// <summary>
        /// Values equal their identifiers exactly. Twenty-eight of these 31 names also appear in
        /// EquipmentServiceItemAssignedList, in a different order. Only
        /// BilledAssignmentAccountGUID, Last_Bill_Date and BillableCostTypeGUID do not.
        /// </summary>
        public static class Field {

            public const string Allow_Cost_Adjustment = "Allow_Cost_Adjustment";
            public const string BilledAssignmentAccountGUID = "BilledAssignmentAccountGUID";
            public const string Last_Bill_Date = "Last_Bill_Date";
            public const string One_Time_Cost = "One_Time_Cost";
            public const string Recurring_Cost = "Recurring_Cost";
            public const string BillableCostTypeGUID = "BillableCostTypeGUID";
            public const string TypeOfServiceGUID = "TypeOfServiceGUID";
            /// <summary>
            /// The Zero_Cost pair stands side by side. After it come the plain Vendor_Import and
            /// System policy names, then their two Default_ forms, so plain and default forms are
            /// not strictly alternated.
            /// </summary>
            public const string Zero_Cost_Billing_Policy = "Zero_Cost_Billing_Policy";
            public const string Default_Zero_Cost_Billing_Policy = "Default_Zero_Cost_Billing_Policy";
            public const string Vendor_Import_Charge_Billing_Policy = "Vendor_Import_Charge_Billing_Policy";
            public const string System_Charge_Billing_Policy = "System_Charge_Billing_Policy";
            public const string Default_Vendor_Import_Charge_Billing_Policy = "Default_Vendor_Import_Charge_Billing_Policy";
            public const string Default_System_Charge_Billing_Policy = "Default_System_Charge_Billing_Policy";
            public const string GUID = "GUID";
            public const string BilledAssignmentGUID = "BilledAssignmentGUID";
            public const string EquipmentServiceItemGUID = "EquipmentServiceItemGUID";
            public const string Install_Date = "Install_Date";
            public const string Delete_Date = "Delete_Date";
            public const string Adjusted_One_Time_Cost = "Adjusted_One_Time_Cost";
            public const string Adjusted_Recurring_Cost = "Adjusted_Recurring_Cost";
            public const string Quantity = "Quantity";
            public const string Location = "Location";
            public const string WorkOrderGUID = "WorkOrderGUID";
            public const string WorkPackageGUID = "WorkPackageGUID";
            /// <summary>
            /// The Prj abbreviation is part of the string itself and matches
            /// EquipmentServiceItemAssignedList. EquipmentServiceItemAssignedView spells Project
            /// out, so those names are different strings.
            /// </summary>
            public const string VendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";
            public const string VendorMediaImportPrjFileGUID = "VendorMediaImportPrjFileGUID";
            public const string VendorMediaImportPrjGroupGUID = "VendorMediaImportPrjGroupGUID";
            public const string TechnicianGUID = "TechnicianGUID";
            public const string Notes = "Notes";
            /// <summary>
            /// The two Imported_Foreign_Currency names close both Field and Fields. One_Time_Cost,
            /// Recurring_Cost and their Adjusted_ forms are separate names listed earlier.
            /// </summary>
            public const string Imported_Foreign_Currency_One_Time_Cost = "Imported_Foreign_Currency_One_Time_Cost";
            public const string Imported_Foreign_Currency_Recurring_Cost = "Imported_Foreign_Currency_Recurring_Cost";
        }
    }
}
