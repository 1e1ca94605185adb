/*
 * Holds the names for the EquipmentServiceItemAssignedListDynamic record set: TableName, 47 Field
 * constants, and a Fields array in declaration order. Every name and its position match
 * EquipmentServiceItemAssignedList, whose TableName differs. These are separate declarations, so a
 * change to one is not carried to the other.
 */
namespace Unique.Lib.Model.Constant {
    public static class EquipmentServiceItemAssignedListDynamic {
        /// <summary>
        /// A const, so other assemblies pick up a changed name only when recompiled.
        /// </summary>
        public const string TableName = "EquipmentServiceItemAssignedListDynamic";

        /// <summary>
        /// Holds the 47 Field constants in declaration order, with GUID at index 24. Adding a Field
        /// constant does not extend this array. Any caller can replace an element, and every reader
        /// sees it.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.EquipmentServiceTypeGUID,
            Field.Inventory_Policy,
            Field.Return_Policy,
            Field.Is_Service_Type,
            Field.Allow_Cost_Adjustment,
            Field.One_Time_Cost,
            Field.Recurring_Cost,
            Field.Total_One_Time_Cost,
            Field.Total_Recurring_Cost,
            Field.EquipmentServiceMainGUID,
            Field.PartNameGUID,
            Field.SiteGUID,
            Field.BilledHistoryGUID,
            Field.Last_Recurring_Bill_Date,
            Field.TypeOfServiceGUID,
            Field.DefaultTypeOfServiceGUID,
            Field.Zero_Cost_Billing_Policy,
            Field.Default_Zero_Cost_Billing_Policy,
            Field.Vendor_Import_Charge_Billing_Policy,
            Field.System_Charge_Billing_Policy,
            Field.Default_Vendor_Import_Charge_Billing_Policy,
            Field.Default_System_Charge_Billing_Policy,
            Field.Serial_Number,
            Field.Property_Identifier,
            Field.GUID,
            Field.BilledAssignmentGUID,
            Field.EquipmentServiceItemGUID,
            Field.Item_Miscellaneous_1,
            Field.Item_Miscellaneous_2,
            Field.Item_Miscellaneous_3,
            Field.Item_Miscellaneous_4,
            Field.Item_Miscellaneous_5,
            Field.Install_Date,
            Field.Delete_Date,
            Field.Adjusted_One_Time_Cost,
            Field.Adjusted_Recurring_Cost,
            Field.Quantity,
            Field.TechnicianGUID,
            Field.Location,
            Field.WorkOrderGUID,
            Field.WorkPackageGUID,
            Field.VendorMediaImportProjectGUID,
            Field.VendorMediaImportPrjFileGUID,
            Field.VendorMediaImportPrjGroupGUID,
            Field.Notes,
            Field.Imported_Foreign_Currency_One_Time_Cost,
            Field.Imported_Foreign_Currency_Recurring_Cost
        };

        public static class Field {

            /// <summary>
            /// Values equal their identifiers character for character.
            /// </summary>
            public const string EquipmentServiceTypeGUID = "EquipmentServiceTypeGUID";
            public const string Inventory_Policy = "Inventory_Policy";
            public const string Return_Policy = "Return_Policy";
            public const string Is_Service_Type = "Is_Service_Type";
            public const string Allow_Cost_Adjustment = "Allow_Cost_Adjustment";
            public const string One_Time_Cost = "One_Time_Cost";
            public const string Recurring_Cost = "Recurring_Cost";
            /// <summary>
            /// The Total_ cost names follow the plain cost names directly. The Adjusted_ forms come
            /// much later, after Install_Date and Delete_Date.
            /// </summary>
            public const string Total_One_Time_Cost = "Total_One_Time_Cost";
            public const string Total_Recurring_Cost = "Total_Recurring_Cost";
            public const string EquipmentServiceMainGUID = "EquipmentServiceMainGUID";
            public const string PartNameGUID = "PartNameGUID";
            public const string SiteGUID = "SiteGUID";
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string Last_Recurring_Bill_Date = "Last_Recurring_Bill_Date";
            public const string TypeOfServiceGUID = "TypeOfServiceGUID";
            /// <summary>
            /// DefaultTypeOfServiceGUID has no underscore after Default, unlike the Default_ policy
            /// names that follow.
            /// </summary>
            public const string DefaultTypeOfServiceGUID = "DefaultTypeOfServiceGUID";
            public const string Zero_Cost_Billing_Policy = "Zero_Cost_Billing_Policy";
            public const string Default_Zero_Cost_Billing_Policy = "Default_Zero_Cost_Billing_Policy";
            public const string Vendor_Import_Charge_Billing_Policy = "Vendor_Import_Charge_Billing_Policy";
            public const string System_Charge_Billing_Policy = "System_Charge_Billing_Policy";
            public const string Default_Vendor_Import_Charge_Billing_Policy = "Default_Vendor_Import_Charge_Billing_Policy";
            public const string Default_System_Charge_Billing_Policy = "Default_System_Charge_Billing_Policy";
            public const string Serial_Number = "Serial_Number";
            public const string Property_Identifier = "Property_Identifier";
            public const string GUID = "GUID";
            public const string BilledAssignmentGUID = "BilledAssignmentGUID";
            public const string EquipmentServiceItemGUID = "EquipmentServiceItemGUID";
            /// <summary>
            /// Item_Miscellaneous runs 1 to 5 and is a different stem from the Item_Information
            /// names of EquipmentServiceItem.
            /// </summary>
            public const string Item_Miscellaneous_1 = "Item_Miscellaneous_1";
            public const string Item_Miscellaneous_2 = "Item_Miscellaneous_2";
            public const string Item_Miscellaneous_3 = "Item_Miscellaneous_3";
            public const string Item_Miscellaneous_4 = "Item_Miscellaneous_4";
            public const string Item_Miscellaneous_5 = "Item_Miscellaneous_5";
            public const string Install_Date = "Install_Date";
            public const string Delete_Date = "Delete_Date";
            public const string Adjusted_One_Time_Cost = "Adjusted_One_Time_Cost";
            public const string Adjusted_Recurring_Cost = "Adjusted_Recurring_Cost";
            public const string Quantity = "Quantity";
            public const string TechnicianGUID = "TechnicianGUID";
            public const string Location = "Location";
            public const string WorkOrderGUID = "WorkOrderGUID";
            public const string WorkPackageGUID = "WorkPackageGUID";
            /// <summary>
            /// The Prj spelling is part of the string, as in EquipmentServiceItemAssignedList.
            /// </summary>
            public const string VendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";
            public const string VendorMediaImportPrjFileGUID = "VendorMediaImportPrjFileGUID";
            public const string VendorMediaImportPrjGroupGUID = "VendorMediaImportPrjGroupGUID";
            public const string Notes = "Notes";
            /// <summary>
            /// The two Imported_Foreign_Currency names close both lists.
            /// </summary>
            public const string Imported_Foreign_Currency_One_Time_Cost = "Imported_Foreign_Currency_One_Time_Cost";
            public const string Imported_Foreign_Currency_Recurring_Cost = "Imported_Foreign_Currency_Recurring_Cost";
        }
    }
}
