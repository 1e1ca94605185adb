/*
 * Collects the view name and every column name of EquipmentServiceItemAssignedListDynamic as
 * string constants. There is one constant per DTOBasic property, in the same order and with the
 * same text as that property's Column attributes. Code can refer to a column by these names
 * instead of repeating literals. Nothing links the constants to the attributes, so a column rename
 * must be applied to both files by hand or the two will silently disagree. Because these are const
 * values, they are copied into each compiled caller, and assemblies that use them must be rebuilt
 * after a value changes.
 */
using System;

namespace Unique.DTO.View.EquipmentServiceItemAssignedListDynamic {


    /// <summary>
    /// The class holds only constants and no state. It is not static, so it can still be
    /// instantiated, but an instance adds nothing over accessing the constants through SchemaDef.
    /// </summary>
    public class SchemaDef {

        // Table or View
        #region -- TableOrViewName --
        public const String TableOrViewName = "EquipmentServiceItemAssignedListDynamic";

        #endregion
        // Columns
        #region -- FdEquipmentServiceTypeGUID --
        public const String FdEquipmentServiceTypeGUID = "EquipmentServiceTypeGUID";

        #endregion
        #region -- FdInventoryPolicy --
        /// <summary>
        /// The Fd prefix marks a column constant. The constant name follows the property name,
        /// while the value is the exact view column name, underscores included.
        /// </summary>
        public const String FdInventoryPolicy = "Inventory_Policy";

        #endregion
        #region -- FdReturnPolicy --
        public const String FdReturnPolicy = "Return_Policy";

        #endregion
        #region -- FdIsServiceType --
        public const String FdIsServiceType = "Is_Service_Type";

        #endregion
        #region -- FdAllowCostAdjustment --
        public const String FdAllowCostAdjustment = "Allow_Cost_Adjustment";

        #endregion
        #region -- FdOneTimeCost --
        /// <summary>
        /// These are the cost column names. The matching DTOBasic properties are nullable decimals,
        /// so reading these columns can yield NULL.
        /// </summary>
        public const String FdOneTimeCost = "One_Time_Cost";

        #endregion
        #region -- FdRecurringCost --
        public const String FdRecurringCost = "Recurring_Cost";

        #endregion
        #region -- FdTotalOneTimeCost --
        public const String FdTotalOneTimeCost = "Total_One_Time_Cost";

        #endregion
        #region -- FdTotalRecurringCost --
        public const String FdTotalRecurringCost = "Total_Recurring_Cost";

        #endregion
        #region -- FdEquipmentServiceMainGUID --
        /// <summary>
        /// Identifier columns such as this one use the property name as is, while most other
        /// columns insert underscores between words. A column name therefore cannot be derived from
        /// a property name by a single rule.
        /// </summary>
        public const String FdEquipmentServiceMainGUID = "EquipmentServiceMainGUID";

        #endregion
        #region -- FdPartNameGUID --
        public const String FdPartNameGUID = "PartNameGUID";

        #endregion
        #region -- FdSiteGUID --
        public const String FdSiteGUID = "SiteGUID";

        #endregion
        #region -- FdBilledHistoryGUID --
        public const String FdBilledHistoryGUID = "BilledHistoryGUID";

        #endregion
        #region -- FdLastRecurringBillDate --
        public const String FdLastRecurringBillDate = "Last_Recurring_Bill_Date";

        #endregion
        #region -- FdTypeOfServiceGUID --
        public const String FdTypeOfServiceGUID = "TypeOfServiceGUID";

        #endregion
        #region -- FdDefaultTypeOfServiceGUID --
        public const String FdDefaultTypeOfServiceGUID = "DefaultTypeOfServiceGUID";

        #endregion
        #region -- FdZeroCostBillingPolicy --
        /// <summary>
        /// Each of these policy columns has a separate Default_ column with its own constant, and
        /// the two names must not be confused when building a column reference.
        /// </summary>
        public const String FdZeroCostBillingPolicy = "Zero_Cost_Billing_Policy";

        #endregion
        #region -- FdDefaultZeroCostBillingPolicy --
        public const String FdDefaultZeroCostBillingPolicy = "Default_Zero_Cost_Billing_Policy";

        #endregion
        #region -- FdVendorImportChargeBillingPolicy --
        public const String FdVendorImportChargeBillingPolicy = "Vendor_Import_Charge_Billing_Policy";

        #endregion
        #region -- FdSystemChargeBillingPolicy --
        public const String FdSystemChargeBillingPolicy = "System_Charge_Billing_Policy";

        #endregion
        #region -- FdDefaultVendorImportChargeBillingPolicy --
        public const String FdDefaultVendorImportChargeBillingPolicy = "Default_Vendor_Import_Charge_Billing_Policy";

        #endregion
        #region -- FdDefaultSystemChargeBillingPolicy --
        public const String FdDefaultSystemChargeBillingPolicy = "Default_System_Charge_Billing_Policy";

        #endregion
        #region -- FdSerialNumber --
        public const String FdSerialNumber = "Serial_Number";

        #endregion
        #region -- FdPropertyIdentifier --
        public const String FdPropertyIdentifier = "Property_Identifier";

        #endregion
        #region -- FdGUID --
        public const String FdGUID = "GUID";

        #endregion
        #region -- FdBilledAssignmentGUID --
        public const String FdBilledAssignmentGUID = "BilledAssignmentGUID";

        #endregion
        #region -- FdEquipmentServiceItemGUID --
        public const String FdEquipmentServiceItemGUID = "EquipmentServiceItemGUID";

        #endregion
        #region -- FdItemMiscellaneous1 --
        public const String FdItemMiscellaneous1 = "Item_Miscellaneous_1";

        #endregion
        #region -- FdItemMiscellaneous2 --
        public const String FdItemMiscellaneous2 = "Item_Miscellaneous_2";

        #endregion
        #region -- FdItemMiscellaneous3 --
        public const String FdItemMiscellaneous3 = "Item_Miscellaneous_3";

        #endregion
        #region -- FdItemMiscellaneous4 --
        public const String FdItemMiscellaneous4 = "Item_Miscellaneous_4";

        #endregion
        #region -- FdItemMiscellaneous5 --
        public const String FdItemMiscellaneous5 = "Item_Miscellaneous_5";

        #endregion
        #region -- FdInstallDate --
        /// <summary>
        /// Install_Date maps to a non-nullable DateTime on DTOBasic, and Delete_Date maps to a
        /// nullable one.
        /// </summary>
        public const String FdInstallDate = "Install_Date";

        #endregion
        #region -- FdDeleteDate --
        public const String FdDeleteDate = "Delete_Date";

        #endregion
        #region -- FdAdjustedOneTimeCost --
        public const String FdAdjustedOneTimeCost = "Adjusted_One_Time_Cost";

        #endregion
        #region -- FdAdjustedRecurringCost --
        public const String FdAdjustedRecurringCost = "Adjusted_Recurring_Cost";

        #endregion
        #region -- FdQuantity --
        public const String FdQuantity = "Quantity";

        #endregion
        #region -- FdTechnicianGUID --
        public const String FdTechnicianGUID = "TechnicianGUID";

        #endregion
        #region -- FdLocation --
        public const String FdLocation = "Location";

        #endregion
        #region -- FdWorkOrderGUID --
        public const String FdWorkOrderGUID = "WorkOrderGUID";

        #endregion
        #region -- FdWorkPackageGUID --
        public const String FdWorkPackageGUID = "WorkPackageGUID";

        #endregion
        #region -- FdVendorMediaImportProjectGUID --
        public const String FdVendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";

        #endregion
        #region -- FdVendorMediaImportPrjFileGUID --
        /// <summary>
        /// This value and the next must match the view's column names character for character,
        /// abbreviations included.
        /// </summary>
        public const String FdVendorMediaImportPrjFileGUID = "VendorMediaImportPrjFileGUID";

        #endregion
        #region -- FdVendorMediaImportPrjGroupGUID --
        public const String FdVendorMediaImportPrjGroupGUID = "VendorMediaImportPrjGroupGUID";

        #endregion
        #region -- FdNotes --
        public const String FdNotes = "Notes";

        #endregion
        #region -- FdImportedForeignCurrencyOneTimeCost --
        public const String FdImportedForeignCurrencyOneTimeCost = "Imported_Foreign_Currency_One_Time_Cost";

        #endregion
        #region -- FdImportedForeignCurrencyRecurringCost --
        /// <summary>
        /// This last constant pairs with the last property of DTOBasic. A new view column needs
        /// both a constant here and a property there.
        /// </summary>
        public const String FdImportedForeignCurrencyRecurringCost = "Imported_Foreign_Currency_Recurring_Cost";

        #endregion
    }
}
