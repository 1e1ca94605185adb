using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.EquipmentServiceItemAssignedListDynamic {


    /// <summary>
    /// Maps rows of the EquipmentServiceItemAssignedListDynamic view. The name equals
    /// SchemaDef.TableOrViewName, so both must change together. Because of ExplicitColumns, NPoco
    /// binds only the members marked [Column].
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("EquipmentServiceItemAssignedListDynamic")]
    [TableName("EquipmentServiceItemAssignedListDynamic")]
    [ExplicitColumns]
    public class DTOBasic : IBillableItemAssignedBase, IDTOBase, GUIDField {

        #region Fields

        #region -- EquipmentServiceTypeGUID --
        /// <summary>
        /// This key is a non-nullable Guid, as are the main, part-name, GUID, billed-assignment and
        /// item keys. The site, technician, work order, work package and import keys are Guid? and
        /// may arrive null.
        /// </summary>
        [Column("EquipmentServiceTypeGUID")]
        [ColumnAttribute("EquipmentServiceTypeGUID")]
        public Guid EquipmentServiceTypeGUID { get; set; }

        #endregion
        #region -- InventoryPolicy --
        /// <summary>
        /// The column string "Inventory_Policy" is the same value SchemaDef.FdInventoryPolicy
        /// holds. Renaming the column means editing both places, while the property name
        /// InventoryPolicy may differ.
        /// </summary>
        [Column("Inventory_Policy")]
        [ColumnAttribute("Inventory_Policy")]
        public byte InventoryPolicy { get; set; }

        #endregion
        #region -- ReturnPolicy --
        /// <summary>
        /// Both of these policies are plain bytes that can never be null, unlike the billing
        /// policies below. This type gives the numbers no meaning, so callers must interpret them.
        /// </summary>
        [Column("Return_Policy")]
        [ColumnAttribute("Return_Policy")]
        public byte ReturnPolicy { get; set; }

        #endregion
        #region -- IsServiceType --
        [Column("Is_Service_Type")]
        [ColumnAttribute("Is_Service_Type")]
        public Boolean IsServiceType { get; set; }

        #endregion
        #region -- AllowCostAdjustment --
        [Column("Allow_Cost_Adjustment")]
        [ColumnAttribute("Allow_Cost_Adjustment")]
        public Boolean AllowCostAdjustment { get; set; }

        #endregion
        #region -- OneTimeCost --
        /// <summary>
        /// Base costs sit beside their Total_ and Adjusted_ variants. This type holds each value as
        /// the view supplies it and derives none from another, so setting one does not update the
        /// others.
        /// </summary>
        [Column("One_Time_Cost")]
        [ColumnAttribute("One_Time_Cost")]
        public Decimal? OneTimeCost { get; set; }

        #endregion
        #region -- RecurringCost --
        [Column("Recurring_Cost")]
        [ColumnAttribute("Recurring_Cost")]
        public Decimal? RecurringCost { get; set; }

        #endregion
        #region -- TotalOneTimeCost --
        [Column("Total_One_Time_Cost")]
        [ColumnAttribute("Total_One_Time_Cost")]
        public Decimal? TotalOneTimeCost { get; set; }

        #endregion
        #region -- TotalRecurringCost --
        [Column("Total_Recurring_Cost")]
        [ColumnAttribute("Total_Recurring_Cost")]
        public Decimal? TotalRecurringCost { get; set; }

        #endregion
        #region -- EquipmentServiceMainGUID --
        [Column("EquipmentServiceMainGUID")]
        [ColumnAttribute("EquipmentServiceMainGUID")]
        public Guid EquipmentServiceMainGUID { get; set; }

        #endregion
        #region -- PartNameGUID --
        [Column("PartNameGUID")]
        [ColumnAttribute("PartNameGUID")]
        public Guid PartNameGUID { get; set; }

        #endregion
        #region -- SiteGUID --
        [Column("SiteGUID")]
        [ColumnAttribute("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        #endregion
        #region -- BilledHistoryGUID --
        [Column("BilledHistoryGUID")]
        [ColumnAttribute("BilledHistoryGUID")]
        public Guid? BilledHistoryGUID { get; set; }

        #endregion
        #region -- LastRecurringBillDate --
        [Column("Last_Recurring_Bill_Date")]
        [ColumnAttribute("Last_Recurring_Bill_Date")]
        public DateTime? LastRecurringBillDate { get; set; }

        #endregion
        #region -- TypeOfServiceGUID --
        [Column("TypeOfServiceGUID")]
        [ColumnAttribute("TypeOfServiceGUID")]
        public Guid? TypeOfServiceGUID { get; set; }

        #endregion
        #region -- DefaultTypeOfServiceGUID --
        [Column("DefaultTypeOfServiceGUID")]
        [ColumnAttribute("DefaultTypeOfServiceGUID")]
        public Guid? DefaultTypeOfServiceGUID { get; set; }

        #endregion
        #region -- ZeroCostBillingPolicy --
        /// <summary>
        /// Each billing policy is nullable and has a Default_ counterpart. This type does no
        /// fallback from one to the other, so any such choice rests with the caller.
        /// </summary>
        [Column("Zero_Cost_Billing_Policy")]
        [ColumnAttribute("Zero_Cost_Billing_Policy")]
        public Byte? ZeroCostBillingPolicy { get; set; }

        #endregion
        #region -- DefaultZeroCostBillingPolicy --
        [Column("Default_Zero_Cost_Billing_Policy")]
        [ColumnAttribute("Default_Zero_Cost_Billing_Policy")]
        public Byte? DefaultZeroCostBillingPolicy { get; set; }

        #endregion
        #region -- VendorImportChargeBillingPolicy --
        [Column("Vendor_Import_Charge_Billing_Policy")]
        [ColumnAttribute("Vendor_Import_Charge_Billing_Policy")]
        public Byte? VendorImportChargeBillingPolicy { get; set; }

        #endregion
        #region -- SystemChargeBillingPolicy --
        [Column("System_Charge_Billing_Policy")]
        [ColumnAttribute("System_Charge_Billing_Policy")]
        public Byte? SystemChargeBillingPolicy { get; set; }

        #endregion
        #region -- DefaultVendorImportChargeBillingPolicy --
        [Column("Default_Vendor_Import_Charge_Billing_Policy")]
        [ColumnAttribute("Default_Vendor_Import_Charge_Billing_Policy")]
        public Byte? DefaultVendorImportChargeBillingPolicy { get; set; }

        #endregion
        #region -- DefaultSystemChargeBillingPolicy --
        [Column("Default_System_Charge_Billing_Policy")]
        [ColumnAttribute("Default_System_Charge_Billing_Policy")]
        public Byte? DefaultSystemChargeBillingPolicy { get; set; }

        #endregion
        #region -- SerialNumber --
        [Column("Serial_Number")]
        [ColumnAttribute("Serial_Number")]
        public String SerialNumber { get; set; }

        #endregion
        #region -- PropertyIdentifier --
        [Column("Property_Identifier")]
        [ColumnAttribute("Property_Identifier")]
        public String PropertyIdentifier { get; set; }

        #endregion
        #region -- GUID --
        [Column("GUID")]
        [ColumnAttribute("GUID")]
        public Guid GUID { get; set; }

        #endregion
        #region -- BilledAssignmentGUID --
        [Column("BilledAssignmentGUID")]
        [ColumnAttribute("BilledAssignmentGUID")]
        public Guid BilledAssignmentGUID { get; set; }

        #endregion
        #region -- EquipmentServiceItemGUID --
        [Column("EquipmentServiceItemGUID")]
        [ColumnAttribute("EquipmentServiceItemGUID")]
        public Guid EquipmentServiceItemGUID { get; set; }

        #endregion
        #region -- ItemMiscellaneous1 --
        [Column("Item_Miscellaneous_1")]
        [ColumnAttribute("Item_Miscellaneous_1")]
        public String ItemMiscellaneous1 { get; set; }

        #endregion
        #region -- ItemMiscellaneous2 --
        [Column("Item_Miscellaneous_2")]
        [ColumnAttribute("Item_Miscellaneous_2")]
        public String ItemMiscellaneous2 { get; set; }

        #endregion
        #region -- ItemMiscellaneous3 --
        [Column("Item_Miscellaneous_3")]
        [ColumnAttribute("Item_Miscellaneous_3")]
        public String ItemMiscellaneous3 { get; set; }

        #endregion
        #region -- ItemMiscellaneous4 --
        [Column("Item_Miscellaneous_4")]
        [ColumnAttribute("Item_Miscellaneous_4")]
        public String ItemMiscellaneous4 { get; set; }

        #endregion
        #region -- ItemMiscellaneous5 --
        [Column("Item_Miscellaneous_5")]
        [ColumnAttribute("Item_Miscellaneous_5")]
        public String ItemMiscellaneous5 { get; set; }

        #endregion
        #region -- InstallDate --
        /// <summary>
        /// InstallDate is non-nullable while DeleteDate is nullable, so an item with no delete date
        /// reads as null rather than DateTime.MinValue.
        /// </summary>
        [Column("Install_Date")]
        [ColumnAttribute("Install_Date")]
        public DateTime InstallDate { get; set; }

        #endregion
        #region -- DeleteDate --
        [Column("Delete_Date")]
        [ColumnAttribute("Delete_Date")]
        public DateTime? DeleteDate { get; set; }

        #endregion
        #region -- AdjustedOneTimeCost --
        [Column("Adjusted_One_Time_Cost")]
        [ColumnAttribute("Adjusted_One_Time_Cost")]
        public Decimal? AdjustedOneTimeCost { get; set; }

        #endregion
        #region -- AdjustedRecurringCost --
        [Column("Adjusted_Recurring_Cost")]
        [ColumnAttribute("Adjusted_Recurring_Cost")]
        public Decimal? AdjustedRecurringCost { get; set; }

        #endregion
        #region -- Quantity --
        /// <summary>
        /// Quantity is a nullable decimal, so fractional and missing quantities both pass through
        /// unchanged.
        /// </summary>
        [Column("Quantity")]
        [ColumnAttribute("Quantity")]
        public Decimal? Quantity { get; set; }

        #endregion
        #region -- TechnicianGUID --
        [Column("TechnicianGUID")]
        [ColumnAttribute("TechnicianGUID")]
        public Guid? TechnicianGUID { get; set; }

        #endregion
        #region -- Location --
        [Column("Location")]
        [ColumnAttribute("Location")]
        public String Location { get; set; }

        #endregion
        #region -- WorkOrderGUID --
        [Column("WorkOrderGUID")]
        [ColumnAttribute("WorkOrderGUID")]
        public Guid? WorkOrderGUID { get; set; }

        #endregion
        #region -- WorkPackageGUID --
        [Column("WorkPackageGUID")]
        [ColumnAttribute("WorkPackageGUID")]
        public Guid? WorkPackageGUID { get; set; }

        #endregion
        #region -- VendorMediaImportProjectGUID --
        [Column("VendorMediaImportProjectGUID")]
        [ColumnAttribute("VendorMediaImportProjectGUID")]
        public Guid? VendorMediaImportProjectGUID { get; set; }

        #endregion
        #region -- VendorMediaImportPrjFileGUID --
        [Column("VendorMediaImportPrjFileGUID")]
        [ColumnAttribute("VendorMediaImportPrjFileGUID")]
        public Guid? VendorMediaImportPrjFileGUID { get; set; }

        #endregion
        #region -- VendorMediaImportPrjGroupGUID --
        [Column("VendorMediaImportPrjGroupGUID")]
        [ColumnAttribute("VendorMediaImportPrjGroupGUID")]
        public Guid? VendorMediaImportPrjGroupGUID { get; set; }

        #endregion
        #region -- Notes --
        [Column("Notes")]
        [ColumnAttribute("Notes")]
        public String Notes { get; set; }

        #endregion
        #region -- ImportedForeignCurrencyOneTimeCost --
        /// <summary>
        /// Imported foreign-currency costs are kept apart from the local cost columns, and nothing
        /// here converts between them.
        /// </summary>
        [Column("Imported_Foreign_Currency_One_Time_Cost")]
        [ColumnAttribute("Imported_Foreign_Currency_One_Time_Cost")]
        public Decimal? ImportedForeignCurrencyOneTimeCost { get; set; }

        #endregion
        #region -- ImportedForeignCurrencyRecurringCost --
        [Column("Imported_Foreign_Currency_Recurring_Cost")]
        [ColumnAttribute("Imported_Foreign_Currency_Recurring_Cost")]
        public Decimal? ImportedForeignCurrencyRecurringCost { get; set; }
        #endregion
        #endregion

        /// <summary>
        ///  Copy all fields from an current instance to a new instance.
        /// </summary>
        /// <remarks>This is a shallow copy.</remarks>
        public DTOBasic Copy () {
            // All properties are value types or strings, so this shallow copy shares no mutable
            // state with the original. A reference-typed property added later would be shared by
            // both instances.
            return (DTOBasic) MemberwiseClone ();
        }
    }
}
