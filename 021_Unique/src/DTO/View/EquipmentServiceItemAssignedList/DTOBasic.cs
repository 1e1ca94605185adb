/*
 * Holds one row of the EquipmentServiceItemAssignedList view as a flat set of read-write
 * properties, with no logic apart from a copy method. Every property carries two attributes that
 * give the same column name: one from the Unique reflection namespace and one from the NPoco
 * namespace. The reflection-based code and the NPoco mapper therefore see one column name per
 * property, and the class-level attributes name the same view for each. Column names keep
 * underscores while property names drop them, so Inventory_Policy maps to InventoryPolicy. The
 * column strings here match the constants in SchemaDef one for one, so a rename has to change both
 * files together.
 */
using Unique.CoreBase.DTO;
using System;
using Binders = Unique.DTO.View.EquipmentServiceItemAssignedList;

namespace Unique.DTO.View.EquipmentServiceItemAssignedList
{
    /// <summary>
    /// Serializable marks the type for runtime serialization. With ExplicitColumns, NPoco maps only
    /// properties that carry its Column attribute, so a property added without that attribute would
    /// be neither read nor written by NPoco.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("EquipmentServiceItemAssignedList")]
    [Unique.Lib.NPoco.TableName("EquipmentServiceItemAssignedList")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic:
        IBillableItemAssignedBase, IDTOBase, GUIDField
    {
        /// <summary>
        /// Non-nullable Guid properties like this one start as Guid.Empty on a new instance, so an
        /// unset value looks the same as an empty identifier. The same holds for
        /// EquipmentServiceMainGUID, PartNameGUID, GUID, BilledAssignmentGUID and
        /// EquipmentServiceItemGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("EquipmentServiceTypeGUID")]
        [Unique.Lib.NPoco.Column("EquipmentServiceTypeGUID")]
        public System.Guid EquipmentServiceTypeGUID { get; set; }

        /// <summary>
        /// The policy columns are single bytes, so any value from 0 to 255 fits, and the class
        /// stores the number as read without giving it any meaning. Inventory and return policy are
        /// non-nullable and default to 0 when unset, whereas the billing policies further down are
        /// nullable.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Inventory_Policy")]
        [Unique.Lib.NPoco.Column("Inventory_Policy")]
        public System.Byte InventoryPolicy { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Return_Policy")]
        [Unique.Lib.NPoco.Column("Return_Policy")]
        public System.Byte ReturnPolicy { get; set; }

        /// <summary>
        /// Boolean flags default to false on a new instance.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Is_Service_Type")]
        [Unique.Lib.NPoco.Column("Is_Service_Type")]
        public System.Boolean IsServiceType { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Allow_Cost_Adjustment")]
        [Unique.Lib.NPoco.Column("Allow_Cost_Adjustment")]
        public System.Boolean AllowCostAdjustment { get; set; }

        /// <summary>
        /// All cost figures are nullable decimals, so null and zero stay distinct. C# lifted
        /// arithmetic carries null through: 5m + null gives null, not 5m, so code adding these
        /// fields must decide how to treat a missing value. Nothing in this class derives a total
        /// or an adjusted cost from the others; each arrives as the view supplies it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("One_Time_Cost")]
        [Unique.Lib.NPoco.Column("One_Time_Cost")]
        public System.Nullable<System.Decimal> OneTimeCost { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Recurring_Cost")]
        [Unique.Lib.NPoco.Column("Recurring_Cost")]
        public System.Nullable<System.Decimal> RecurringCost { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_One_Time_Cost")]
        [Unique.Lib.NPoco.Column("Total_One_Time_Cost")]
        public System.Nullable<System.Decimal> TotalOneTimeCost { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Recurring_Cost")]
        [Unique.Lib.NPoco.Column("Total_Recurring_Cost")]
        public System.Nullable<System.Decimal> TotalRecurringCost { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("EquipmentServiceMainGUID")]
        [Unique.Lib.NPoco.Column("EquipmentServiceMainGUID")]
        public System.Guid EquipmentServiceMainGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PartNameGUID")]
        [Unique.Lib.NPoco.Column("PartNameGUID")]
        public System.Guid PartNameGUID { get; set; }

        /// <summary>
        /// Nullable Guid references such as SiteGUID may be absent. Check HasValue or compare with
        /// null before reading Value, which throws InvalidOperationException when empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Nullable<System.Guid> SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BilledHistoryGUID")]
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        public System.Nullable<System.Guid> BilledHistoryGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Last_Recurring_Bill_Date")]
        [Unique.Lib.NPoco.Column("Last_Recurring_Bill_Date")]
        public System.Nullable<System.DateTime> LastRecurringBillDate { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("TypeOfServiceGUID")]
        [Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
        public System.Nullable<System.Guid> TypeOfServiceGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DefaultTypeOfServiceGUID")]
        [Unique.Lib.NPoco.Column("DefaultTypeOfServiceGUID")]
        public System.Nullable<System.Guid> DefaultTypeOfServiceGUID { get; set; }

        /// <summary>
        /// Each of the three billing policies has a Default_ counterpart, and TypeOfServiceGUID
        /// likewise has DefaultTypeOfServiceGUID. The class keeps both values side by side and does
        /// not choose between them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Zero_Cost_Billing_Policy")]
        [Unique.Lib.NPoco.Column("Zero_Cost_Billing_Policy")]
        public System.Nullable<System.Byte> ZeroCostBillingPolicy { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Default_Zero_Cost_Billing_Policy")]
        [Unique.Lib.NPoco.Column("Default_Zero_Cost_Billing_Policy")]
        public System.Nullable<System.Byte> DefaultZeroCostBillingPolicy { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Import_Charge_Billing_Policy")]
        [Unique.Lib.NPoco.Column("Vendor_Import_Charge_Billing_Policy")]
        public System.Nullable<System.Byte> VendorImportChargeBillingPolicy { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("System_Charge_Billing_Policy")]
        [Unique.Lib.NPoco.Column("System_Charge_Billing_Policy")]
        public System.Nullable<System.Byte> SystemChargeBillingPolicy { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Default_Vendor_Import_Charge_Billing_Policy")]
        [Unique.Lib.NPoco.Column("Default_Vendor_Import_Charge_Billing_Policy")]
        public System.Nullable<System.Byte> DefaultVendorImportChargeBillingPolicy { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Default_System_Charge_Billing_Policy")]
        [Unique.Lib.NPoco.Column("Default_System_Charge_Billing_Policy")]
        public System.Nullable<System.Byte> DefaultSystemChargeBillingPolicy { get; set; }

        /// <summary>
        /// String columns have no default and stay null unless set or read from a row.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Serial_Number")]
        [Unique.Lib.NPoco.Column("Serial_Number")]
        public System.String SerialNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Property_Identifier")]
        [Unique.Lib.NPoco.Column("Property_Identifier")]
        public System.String PropertyIdentifier { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BilledAssignmentGUID")]
        [Unique.Lib.NPoco.Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("EquipmentServiceItemGUID")]
        [Unique.Lib.NPoco.Column("EquipmentServiceItemGUID")]
        public System.Guid EquipmentServiceItemGUID { get; set; }

        /// <summary>
        /// The five miscellaneous columns are separate properties numbered 1 to 5, with no indexed
        /// accessor.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Miscellaneous_1")]
        [Unique.Lib.NPoco.Column("Item_Miscellaneous_1")]
        public System.String ItemMiscellaneous1 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Miscellaneous_2")]
        [Unique.Lib.NPoco.Column("Item_Miscellaneous_2")]
        public System.String ItemMiscellaneous2 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Miscellaneous_3")]
        [Unique.Lib.NPoco.Column("Item_Miscellaneous_3")]
        public System.String ItemMiscellaneous3 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Miscellaneous_4")]
        [Unique.Lib.NPoco.Column("Item_Miscellaneous_4")]
        public System.String ItemMiscellaneous4 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Miscellaneous_5")]
        [Unique.Lib.NPoco.Column("Item_Miscellaneous_5")]
        public System.String ItemMiscellaneous5 { get; set; }

        /// <summary>
        /// InstallDate is a non-nullable DateTime and defaults to DateTime.MinValue when unset,
        /// while DeleteDate below is nullable.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Install_Date")]
        [Unique.Lib.NPoco.Column("Install_Date")]
        public System.DateTime InstallDate { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Delete_Date")]
        [Unique.Lib.NPoco.Column("Delete_Date")]
        public System.Nullable<System.DateTime> DeleteDate { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Adjusted_One_Time_Cost")]
        [Unique.Lib.NPoco.Column("Adjusted_One_Time_Cost")]
        public System.Nullable<System.Decimal> AdjustedOneTimeCost { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Adjusted_Recurring_Cost")]
        [Unique.Lib.NPoco.Column("Adjusted_Recurring_Cost")]
        public System.Nullable<System.Decimal> AdjustedRecurringCost { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Quantity")]
        [Unique.Lib.NPoco.Column("Quantity")]
        public System.Nullable<System.Decimal> Quantity { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("TechnicianGUID")]
        [Unique.Lib.NPoco.Column("TechnicianGUID")]
        public System.Nullable<System.Guid> TechnicianGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Location")]
        [Unique.Lib.NPoco.Column("Location")]
        public System.String Location { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("WorkOrderGUID")]
        [Unique.Lib.NPoco.Column("WorkOrderGUID")]
        public System.Nullable<System.Guid> WorkOrderGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("WorkPackageGUID")]
        [Unique.Lib.NPoco.Column("WorkPackageGUID")]
        public System.Nullable<System.Guid> WorkPackageGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorMediaImportProjectGUID")]
        [Unique.Lib.NPoco.Column("VendorMediaImportProjectGUID")]
        public System.Nullable<System.Guid> VendorMediaImportProjectGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorMediaImportPrjFileGUID")]
        [Unique.Lib.NPoco.Column("VendorMediaImportPrjFileGUID")]
        public System.Nullable<System.Guid> VendorMediaImportPrjFileGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorMediaImportPrjGroupGUID")]
        [Unique.Lib.NPoco.Column("VendorMediaImportPrjGroupGUID")]
        public System.Nullable<System.Guid> VendorMediaImportPrjGroupGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Notes")]
        [Unique.Lib.NPoco.Column("Notes")]
        public System.String Notes { get; set; }

        /// <summary>
        /// The imported foreign-currency costs are separate nullable values; no conversion against
        /// OneTimeCost or RecurringCost happens here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Imported_Foreign_Currency_One_Time_Cost")]
        [Unique.Lib.NPoco.Column("Imported_Foreign_Currency_One_Time_Cost")]
        public System.Nullable<System.Decimal> ImportedForeignCurrencyOneTimeCost { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Imported_Foreign_Currency_Recurring_Cost")]
        [Unique.Lib.NPoco.Column("Imported_Foreign_Currency_Recurring_Cost")]
        public System.Nullable<System.Decimal> ImportedForeignCurrencyRecurringCost { get; set; }

        /// <summary>
        /// Returns a shallow copy made by MemberwiseClone. Every property is a value type, a
        /// nullable value type or an immutable string, so changing the copy's properties leaves the
        /// original unchanged. MemberwiseClone keeps the runtime type, so calling this on a
        /// subclass instance yields that subclass, typed as DTOBasic.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
