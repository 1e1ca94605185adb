/*
 * Lists the table name and all 23 column names as constants. SchemaName builds its bare and
 * qualified names from them, and the values match DTOBasic's Column attributes one for one.
 * Because they are const, their values are copied into any assembly that uses them, so a changed
 * value needs those callers rebuilt.
 */
namespace Unique.DTO.Table.EquipmentServiceAssignedItem {
    public class SchemaDef {
        public const string TableOrViewName = "EquipmentServiceAssignedItem";


        #region Field Name Constants

        #region Used By Schema

        public const string FdGUID = "GUID";

        public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";

        public const string FdEquipmentServiceItemGUID = "EquipmentServiceItemGUID";

        /// <summary>
        /// Several constants differ from their C# names, because they hold database column names.
        /// For example, FdItemMiscellaneous1 holds "Item_Miscellaneous_1".
        /// </summary>
        public const string FdItemMiscellaneous1 = "Item_Miscellaneous_1";

        public const string FdItemMiscellaneous2 = "Item_Miscellaneous_2";

        public const string FdItemMiscellaneous3 = "Item_Miscellaneous_3";

        public const string FdItemMiscellaneous4 = "Item_Miscellaneous_4";

        public const string FdItemMiscellaneous5 = "Item_Miscellaneous_5";

        /// <summary>
        /// Install_Date is the column behind DTOBasic's billing start date, and Delete_Date, below,
        /// is the column behind its billing end date.
        /// </summary>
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

        public const string FdImportedForeignCurrencyRecurringCost = "Imported_Foreign_Currency_Recurring_Cost";

        #endregion

        #endregion
    }

}
