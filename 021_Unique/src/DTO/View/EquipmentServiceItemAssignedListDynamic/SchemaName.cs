/*
 * Supplies the EquipmentServiceItemAssignedListDynamic view name and, through one method per
 * column, that view's column names, optionally qualified with the view name. Every Fn method
 * follows the same pattern: it starts from the bare column name and, when includeTableName is
 * true, prepends the view name and a dot, building a new string on each call. The column strings
 * are the same as the constants in SchemaDef for the non-dynamic view, but here they are instance
 * methods, so callers need a SchemaName object first. No quoting or escaping is applied to either
 * part of the name.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.EquipmentServiceItemAssignedListDynamic
{
    public class SchemaName
    {
        /// <summary>
        /// Returns the view name as plain text. The Fn methods do not call this; each repeats the
        /// same literal, so renaming the view means changing it here and in every method.
        /// </summary>
        public string TableOrViewName()
        {
            return "EquipmentServiceItemAssignedListDynamic";
        }

        /// <summary>
        /// FnEquipmentServiceTypeGUID() returns "EquipmentServiceTypeGUID", and
        /// FnEquipmentServiceTypeGUID(true) returns
        /// "EquipmentServiceItemAssignedListDynamic.EquipmentServiceTypeGUID". The parameter is
        /// optional and defaults to the bare name.
        /// </summary>
        public string FnEquipmentServiceTypeGUID(bool includeTableName=false)
        {
            string Name = "EquipmentServiceTypeGUID";
            // Qualifying with the view name settles a column that exists in more than one joined
            // source. It matches only when the query uses the view under that exact name; if the
            // query gives the view an alias, the qualified form no longer refers to it.
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        /// <summary>
        /// FnInventoryPolicy(true) starts from "Inventory_Policy" and returns
        /// "EquipmentServiceItemAssignedListDynamic.Inventory_Policy". It keeps the column's
        /// underscore spelling, not the property-style InventoryPolicy.
        /// </summary>
        public string FnInventoryPolicy(bool includeTableName=false)
        {
            string Name = "Inventory_Policy";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnReturnPolicy(bool includeTableName=false)
        {
            string Name = "Return_Policy";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnIsServiceType(bool includeTableName=false)
        {
            string Name = "Is_Service_Type";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnAllowCostAdjustment(bool includeTableName=false)
        {
            string Name = "Allow_Cost_Adjustment";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        /// <summary>
        /// The cost methods return names only; nothing in this class records a column's type or
        /// whether it allows null.
        /// </summary>
        public string FnOneTimeCost(bool includeTableName=false)
        {
            string Name = "One_Time_Cost";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnRecurringCost(bool includeTableName=false)
        {
            string Name = "Recurring_Cost";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        /// <summary>
        /// Total and plain cost columns are distinct names: FnTotalOneTimeCost gives
        /// "Total_One_Time_Cost" and FnOneTimeCost gives "One_Time_Cost". Choosing the wrong method
        /// silently targets the other column.
        /// </summary>
        public string FnTotalOneTimeCost(bool includeTableName=false)
        {
            string Name = "Total_One_Time_Cost";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnTotalRecurringCost(bool includeTableName=false)
        {
            string Name = "Total_Recurring_Cost";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnEquipmentServiceMainGUID(bool includeTableName=false)
        {
            string Name = "EquipmentServiceMainGUID";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnPartNameGUID(bool includeTableName=false)
        {
            string Name = "PartNameGUID";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        /// <summary>
        /// FnSiteGUID(true) already returns the full
        /// "EquipmentServiceItemAssignedListDynamic.SiteGUID". Callers pass it straight into SQL
        /// text; joining it to TableOrViewName() again would double the prefix.
        /// </summary>
        public string FnSiteGUID(bool includeTableName=false)
        {
            string Name = "SiteGUID";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnBilledHistoryGUID(bool includeTableName=false)
        {
            string Name = "BilledHistoryGUID";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnLastRecurringBillDate(bool includeTableName=false)
        {
            string Name = "Last_Recurring_Bill_Date";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnTypeOfServiceGUID(bool includeTableName=false)
        {
            string Name = "TypeOfServiceGUID";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        /// <summary>
        /// FnDefaultTypeOfServiceGUID and FnTypeOfServiceGUID differ only in the Default prefix and
        /// name separate columns.
        /// </summary>
        public string FnDefaultTypeOfServiceGUID(bool includeTableName=false)
        {
            string Name = "DefaultTypeOfServiceGUID";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        /// <summary>
        /// Each billing policy has a separate Default_ method: FnZeroCostBillingPolicy gives
        /// "Zero_Cost_Billing_Policy" and FnDefaultZeroCostBillingPolicy gives
        /// "Default_Zero_Cost_Billing_Policy". The compiler cannot catch a swapped pair, because
        /// both return plain strings.
        /// </summary>
        public string FnZeroCostBillingPolicy(bool includeTableName=false)
        {
            string Name = "Zero_Cost_Billing_Policy";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnDefaultZeroCostBillingPolicy(bool includeTableName=false)
        {
            string Name = "Default_Zero_Cost_Billing_Policy";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnVendorImportChargeBillingPolicy(bool includeTableName=false)
        {
            string Name = "Vendor_Import_Charge_Billing_Policy";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnSystemChargeBillingPolicy(bool includeTableName=false)
        {
            string Name = "System_Charge_Billing_Policy";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnDefaultVendorImportChargeBillingPolicy(bool includeTableName=false)
        {
            string Name = "Default_Vendor_Import_Charge_Billing_Policy";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnDefaultSystemChargeBillingPolicy(bool includeTableName=false)
        {
            string Name = "Default_System_Charge_Billing_Policy";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnSerialNumber(bool includeTableName=false)
        {
            string Name = "Serial_Number";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnPropertyIdentifier(bool includeTableName=false)
        {
            string Name = "Property_Identifier";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        /// <summary>
        /// FnGUID() returns just "GUID". When joining another source that also has a GUID column,
        /// pass true to get "EquipmentServiceItemAssignedListDynamic.GUID", since SQL rejects an
        /// unqualified column that two joined sources share.
        /// </summary>
        public string FnGUID(bool includeTableName=false)
        {
            string Name = "GUID";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnBilledAssignmentGUID(bool includeTableName=false)
        {
            string Name = "BilledAssignmentGUID";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnEquipmentServiceItemGUID(bool includeTableName=false)
        {
            string Name = "EquipmentServiceItemGUID";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        /// <summary>
        /// The five miscellaneous methods differ only in the trailing digit;
        /// FnItemMiscellaneous3(true) returns
        /// "EquipmentServiceItemAssignedListDynamic.Item_Miscellaneous_3". No method takes the
        /// number as an argument.
        /// </summary>
        public string FnItemMiscellaneous1(bool includeTableName=false)
        {
            string Name = "Item_Miscellaneous_1";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnItemMiscellaneous2(bool includeTableName=false)
        {
            string Name = "Item_Miscellaneous_2";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnItemMiscellaneous3(bool includeTableName=false)
        {
            string Name = "Item_Miscellaneous_3";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnItemMiscellaneous4(bool includeTableName=false)
        {
            string Name = "Item_Miscellaneous_4";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnItemMiscellaneous5(bool includeTableName=false)
        {
            string Name = "Item_Miscellaneous_5";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        /// <summary>
        /// The column text is what this method returns, "Install_Date" with its underscore, not the
        /// property-style spelling InstallDate.
        /// </summary>
        public string FnInstallDate(bool includeTableName=false)
        {
            string Name = "Install_Date";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnDeleteDate(bool includeTableName=false)
        {
            string Name = "Delete_Date";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnAdjustedOneTimeCost(bool includeTableName=false)
        {
            string Name = "Adjusted_One_Time_Cost";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnAdjustedRecurringCost(bool includeTableName=false)
        {
            string Name = "Adjusted_Recurring_Cost";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnQuantity(bool includeTableName=false)
        {
            string Name = "Quantity";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnTechnicianGUID(bool includeTableName=false)
        {
            string Name = "TechnicianGUID";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        /// <summary>
        /// Bare names such as "Location" and "Notes" come back as plain text with no bracket or
        /// quote delimiters. Any delimiting the database needs around them has to be added by the
        /// caller.
        /// </summary>
        public string FnLocation(bool includeTableName=false)
        {
            string Name = "Location";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnWorkOrderGUID(bool includeTableName=false)
        {
            string Name = "WorkOrderGUID";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnWorkPackageGUID(bool includeTableName=false)
        {
            string Name = "WorkPackageGUID";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnVendorMediaImportProjectGUID(bool includeTableName=false)
        {
            string Name = "VendorMediaImportProjectGUID";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        /// <summary>
        /// The Prj spelling is part of the column text and is returned as written, giving
        /// "VendorMediaImportPrjFileGUID" or its qualified form.
        /// </summary>
        public string FnVendorMediaImportPrjFileGUID(bool includeTableName=false)
        {
            string Name = "VendorMediaImportPrjFileGUID";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnVendorMediaImportPrjGroupGUID(bool includeTableName=false)
        {
            string Name = "VendorMediaImportPrjGroupGUID";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnNotes(bool includeTableName=false)
        {
            string Name = "Notes";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        public string FnImportedForeignCurrencyOneTimeCost(bool includeTableName=false)
        {
            string Name = "Imported_Foreign_Currency_One_Time_Cost";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }

        /// <summary>
        /// A new column in the dynamic view needs a method in this same shape, with the bare name
        /// first and the same prefix literal, so the qualified output stays consistent across
        /// methods.
        /// </summary>
        public string FnImportedForeignCurrencyRecurringCost(bool includeTableName=false)
        {
            string Name = "Imported_Foreign_Currency_Recurring_Cost";
            if (includeTableName)
                Name = "EquipmentServiceItemAssignedListDynamic."+Name;
            return Name;
        }
    }
}
