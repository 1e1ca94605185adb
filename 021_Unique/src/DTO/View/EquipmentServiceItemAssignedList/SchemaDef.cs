/*
 * Gathers the EquipmentServiceItemAssignedList view name and each of its column names as
 * compile-time string constants, so callers can build queries or look up columns without typing
 * the text by hand. Each Fd constant holds the bare column name exactly as spelled in the DTOBasic
 * attributes, underscores included, with no table prefix. The class has no instance members, and
 * its constants are read through the type name, as in SchemaDef.FdGUID.
 */
using Binders = Unique.DTO.View.EquipmentServiceItemAssignedList;

namespace Unique.DTO.View.EquipmentServiceItemAssignedList
{
    public class SchemaDef
    {
        /// <summary>
        /// Because these are const fields, the compiler copies each value into every assembly that
        /// references it. Changing a string here takes effect elsewhere only after those assemblies
        /// are rebuilt.
        /// </summary>
        public const string TableOrViewName = "EquipmentServiceItemAssignedList";
        
        public const string FdEquipmentServiceTypeGUID = "EquipmentServiceTypeGUID";

        /// <summary>
        /// Constant names follow the property names with an Fd prefix, while values follow the
        /// column names. So FdInventoryPolicy holds "Inventory_Policy", not "InventoryPolicy".
        /// </summary>
        public const string FdInventoryPolicy = "Inventory_Policy";

        public const string FdReturnPolicy = "Return_Policy";

        public const string FdIsServiceType = "Is_Service_Type";

        public const string FdAllowCostAdjustment = "Allow_Cost_Adjustment";

        public const string FdOneTimeCost = "One_Time_Cost";

        public const string FdRecurringCost = "Recurring_Cost";

        public const string FdTotalOneTimeCost = "Total_One_Time_Cost";

        public const string FdTotalRecurringCost = "Total_Recurring_Cost";

        public const string FdEquipmentServiceMainGUID = "EquipmentServiceMainGUID";

        public const string FdPartNameGUID = "PartNameGUID";

        public const string FdSiteGUID = "SiteGUID";

        public const string FdBilledHistoryGUID = "BilledHistoryGUID";

        public const string FdLastRecurringBillDate = "Last_Recurring_Bill_Date";

        public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";

        public const string FdDefaultTypeOfServiceGUID = "DefaultTypeOfServiceGUID";

        public const string FdZeroCostBillingPolicy = "Zero_Cost_Billing_Policy";

        public const string FdDefaultZeroCostBillingPolicy = "Default_Zero_Cost_Billing_Policy";

        public const string FdVendorImportChargeBillingPolicy = "Vendor_Import_Charge_Billing_Policy";

        public const string FdSystemChargeBillingPolicy = "System_Charge_Billing_Policy";

        public const string FdDefaultVendorImportChargeBillingPolicy = "Default_Vendor_Import_Charge_Billing_Policy";

        public const string FdDefaultSystemChargeBillingPolicy = "Default_System_Charge_Billing_Policy";

        public const string FdSerialNumber = "Serial_Number";

        public const string FdPropertyIdentifier = "Property_Identifier";

        /// <summary>
        /// FdGUID is the bare name "GUID". In a join with another table that also has a GUID
        /// column, SQL treats the unqualified name as ambiguous, so callers must add the table name
        /// themselves.
        /// </summary>
        public const string FdGUID = "GUID";

        public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";

        public const string FdEquipmentServiceItemGUID = "EquipmentServiceItemGUID";

        public const string FdItemMiscellaneous1 = "Item_Miscellaneous_1";

        public const string FdItemMiscellaneous2 = "Item_Miscellaneous_2";

        public const string FdItemMiscellaneous3 = "Item_Miscellaneous_3";

        public const string FdItemMiscellaneous4 = "Item_Miscellaneous_4";

        public const string FdItemMiscellaneous5 = "Item_Miscellaneous_5";

        public const string FdInstallDate = "Install_Date";

        public const string FdDeleteDate = "Delete_Date";

        public const string FdAdjustedOneTimeCost = "Adjusted_One_Time_Cost";

        public const string FdAdjustedRecurringCost = "Adjusted_Recurring_Cost";

        public const string FdQuantity = "Quantity";

        public const string FdTechnicianGUID = "TechnicianGUID";

        public const string FdLocation = "Location";

        public const string FdWorkOrderGUID = "WorkOrderGUID";

        public const string FdWorkPackageGUID = "WorkPackageGUID";

        public const string FdVendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";

        public const string FdVendorMediaImportPrjFileGUID = "VendorMediaImportPrjFileGUID";

        public const string FdVendorMediaImportPrjGroupGUID = "VendorMediaImportPrjGroupGUID";

        public const string FdNotes = "Notes";

        public const string FdImportedForeignCurrencyOneTimeCost = "Imported_Foreign_Currency_One_Time_Cost";

        /// <summary>
        /// Adding a column to the view means adding a constant here alongside the matching DTOBasic
        /// property, so the two lists stay aligned.
        /// </summary>
        public const string FdImportedForeignCurrencyRecurringCost = "Imported_Foreign_Currency_Recurring_Cost";
    }
}
