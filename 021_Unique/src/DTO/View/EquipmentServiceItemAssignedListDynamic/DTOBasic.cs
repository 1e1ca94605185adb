/*
 * Describes one row of the EquipmentServiceItemAssignedListDynamic database view as a flat record
 * of auto-properties, with no logic besides a copy method. Each property carries two Column
 * attributes with the same string: one read by the Unique.Lib.NPoco mapper and one by the
 * Unique.Utilities.DTO.Reflection helpers, so both layers see the same view column name. Because
 * the class is marked ExplicitColumns, the mapper binds only properties that carry its Column
 * attribute, and a property added without one stays unmapped. The column strings are repeated as
 * constants in SchemaDef and must be kept identical by hand.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.EquipmentServiceItemAssignedListDynamic {


    /// <summary>
    /// The view name appears in TableOrViewAttribute, in TableName and again as
    /// SchemaDef.TableOrViewName, so renaming the view means changing all three. Serializable
    /// covers every property's backing field, since none is excluded. On a fresh instance,
    /// non-nullable value properties (Guid, byte, Boolean, DateTime) hold their type defaults, such
    /// as Guid.Empty, 0, false or DateTime.MinValue, while nullable and String properties start as
    /// null.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("EquipmentServiceItemAssignedListDynamic")]
    [TableName("EquipmentServiceItemAssignedListDynamic")]
    [ExplicitColumns]
    public class DTOBasic : IBillableItemAssignedBase, IDTOBase, GUIDField {

        #region Fields

        #region -- EquipmentServiceTypeGUID --
        /// <summary>
        /// The attribute string, not the property name, is what must match the view column, so a
        /// property can be renamed freely while the string must change only together with the view.
        /// </summary>
        [Unique.Lib.NPoco.Column("EquipmentServiceTypeGUID")]
        [Unique.Utilities.DTO.Reflection.Column("EquipmentServiceTypeGUID")]
        public Guid EquipmentServiceTypeGUID { get; set; }

        #endregion
        #region -- InventoryPolicy --
        /// <summary>
        /// InventoryPolicy and ReturnPolicy are raw bytes with no enum or range check attached
        /// here, so any value from 0 to 255 that the view returns is accepted as is.
        /// </summary>
        [Unique.Lib.NPoco.Column("Inventory_Policy")]
        [Unique.Utilities.DTO.Reflection.Column("Inventory_Policy")]
        public byte InventoryPolicy { get; set; }

        #endregion
        #region -- ReturnPolicy --
        [Unique.Lib.NPoco.Column("Return_Policy")]
        [Unique.Utilities.DTO.Reflection.Column("Return_Policy")]
        public byte ReturnPolicy { get; set; }

        #endregion
        #region -- IsServiceType --
        [Unique.Lib.NPoco.Column("Is_Service_Type")]
        [Unique.Utilities.DTO.Reflection.Column("Is_Service_Type")]
        public Boolean IsServiceType { get; set; }

        #endregion
        #region -- AllowCostAdjustment --
        [Unique.Lib.NPoco.Column("Allow_Cost_Adjustment")]
        [Unique.Utilities.DTO.Reflection.Column("Allow_Cost_Adjustment")]
        public Boolean AllowCostAdjustment { get; set; }

        #endregion
        #region -- OneTimeCost --
        /// <summary>
        /// The cost properties are nullable decimals, so a NULL in the view reaches callers as null
        /// rather than zero. Callers summing them must decide how to treat null, since in C# 5.00m
        /// + null gives null.
        /// </summary>
        [Unique.Lib.NPoco.Column("One_Time_Cost")]
        [Unique.Utilities.DTO.Reflection.Column("One_Time_Cost")]
        public Decimal? OneTimeCost { get; set; }

        #endregion
        #region -- RecurringCost --
        [Unique.Lib.NPoco.Column("Recurring_Cost")]
        [Unique.Utilities.DTO.Reflection.Column("Recurring_Cost")]
        public Decimal? RecurringCost { get; set; }

        #endregion
        #region -- TotalOneTimeCost --
        [Unique.Lib.NPoco.Column("Total_One_Time_Cost")]
        [Unique.Utilities.DTO.Reflection.Column("Total_One_Time_Cost")]
        public Decimal? TotalOneTimeCost { get; set; }

        #endregion
        #region -- TotalRecurringCost --
        [Unique.Lib.NPoco.Column("Total_Recurring_Cost")]
        [Unique.Utilities.DTO.Reflection.Column("Total_Recurring_Cost")]
        public Decimal? TotalRecurringCost { get; set; }

        #endregion
        #region -- EquipmentServiceMainGUID --
        /// <summary>
        /// EquipmentServiceMainGUID and PartNameGUID are non-nullable, unlike SiteGUID and
        /// BilledHistoryGUID below. An instance built in code without setting them carries
        /// Guid.Empty, which cannot be told apart from an empty value mapped from the view.
        /// </summary>
        [Unique.Lib.NPoco.Column("EquipmentServiceMainGUID")]
        [Unique.Utilities.DTO.Reflection.Column("EquipmentServiceMainGUID")]
        public Guid EquipmentServiceMainGUID { get; set; }

        #endregion
        #region -- PartNameGUID --
        [Unique.Lib.NPoco.Column("PartNameGUID")]
        [Unique.Utilities.DTO.Reflection.Column("PartNameGUID")]
        public Guid PartNameGUID { get; set; }

        #endregion
        #region -- SiteGUID --
        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        #endregion
        #region -- BilledHistoryGUID --
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
        public Guid? BilledHistoryGUID { get; set; }

        #endregion
        #region -- LastRecurringBillDate --
        /// <summary>
        /// LastRecurringBillDate is nullable and stays null when the view has no date for the row.
        /// </summary>
        [Unique.Lib.NPoco.Column("Last_Recurring_Bill_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Last_Recurring_Bill_Date")]
        public DateTime? LastRecurringBillDate { get; set; }

        #endregion
        #region -- TypeOfServiceGUID --
        [Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
        [Unique.Utilities.DTO.Reflection.Column("TypeOfServiceGUID")]
        public Guid? TypeOfServiceGUID { get; set; }

        #endregion
        #region -- DefaultTypeOfServiceGUID --
        [Unique.Lib.NPoco.Column("DefaultTypeOfServiceGUID")]
        [Unique.Utilities.DTO.Reflection.Column("DefaultTypeOfServiceGUID")]
        public Guid? DefaultTypeOfServiceGUID { get; set; }

        #endregion
        #region -- ZeroCostBillingPolicy --
        /// <summary>
        /// Each billing policy is paired with a Default counterpart of the same Byte? type, as
        /// TypeOfServiceGUID is with DefaultTypeOfServiceGUID. The class stores both side by side
        /// and does not choose between them, so any fallback from one to the other happens outside
        /// this type.
        /// </summary>
        [Unique.Lib.NPoco.Column("Zero_Cost_Billing_Policy")]
        [Unique.Utilities.DTO.Reflection.Column("Zero_Cost_Billing_Policy")]
        public Byte? ZeroCostBillingPolicy { get; set; }

        #endregion
        #region -- DefaultZeroCostBillingPolicy --
        [Unique.Lib.NPoco.Column("Default_Zero_Cost_Billing_Policy")]
        [Unique.Utilities.DTO.Reflection.Column("Default_Zero_Cost_Billing_Policy")]
        public Byte? DefaultZeroCostBillingPolicy { get; set; }

        #endregion
        #region -- VendorImportChargeBillingPolicy --
        [Unique.Lib.NPoco.Column("Vendor_Import_Charge_Billing_Policy")]
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Import_Charge_Billing_Policy")]
        public Byte? VendorImportChargeBillingPolicy { get; set; }

        #endregion
        #region -- SystemChargeBillingPolicy --
        [Unique.Lib.NPoco.Column("System_Charge_Billing_Policy")]
        [Unique.Utilities.DTO.Reflection.Column("System_Charge_Billing_Policy")]
        public Byte? SystemChargeBillingPolicy { get; set; }

        #endregion
        #region -- DefaultVendorImportChargeBillingPolicy --
        [Unique.Lib.NPoco.Column("Default_Vendor_Import_Charge_Billing_Policy")]
        [Unique.Utilities.DTO.Reflection.Column("Default_Vendor_Import_Charge_Billing_Policy")]
        public Byte? DefaultVendorImportChargeBillingPolicy { get; set; }

        #endregion
        #region -- DefaultSystemChargeBillingPolicy --
        [Unique.Lib.NPoco.Column("Default_System_Charge_Billing_Policy")]
        [Unique.Utilities.DTO.Reflection.Column("Default_System_Charge_Billing_Policy")]
        public Byte? DefaultSystemChargeBillingPolicy { get; set; }

        #endregion
        #region -- SerialNumber --
        [Unique.Lib.NPoco.Column("Serial_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Serial_Number")]
        public String SerialNumber { get; set; }

        #endregion
        #region -- PropertyIdentifier --
        [Unique.Lib.NPoco.Column("Property_Identifier")]
        [Unique.Utilities.DTO.Reflection.Column("Property_Identifier")]
        public String PropertyIdentifier { get; set; }

        #endregion
        #region -- GUID --
        /// <summary>
        /// GUID, BilledAssignmentGUID and EquipmentServiceItemGUID are non-nullable and therefore
        /// hold Guid.Empty until they are set.
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        #endregion
        #region -- BilledAssignmentGUID --
        [Unique.Lib.NPoco.Column("BilledAssignmentGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
        public Guid BilledAssignmentGUID { get; set; }

        #endregion
        #region -- EquipmentServiceItemGUID --
        [Unique.Lib.NPoco.Column("EquipmentServiceItemGUID")]
        [Unique.Utilities.DTO.Reflection.Column("EquipmentServiceItemGUID")]
        public Guid EquipmentServiceItemGUID { get; set; }

        #endregion
        #region -- ItemMiscellaneous1 --
        /// <summary>
        /// The five miscellaneous strings map one-to-one to Item_Miscellaneous_1 through
        /// Item_Miscellaneous_5. The digit in each property name must stay in step with the digit
        /// in its column string.
        /// </summary>
        [Unique.Lib.NPoco.Column("Item_Miscellaneous_1")]
        [Unique.Utilities.DTO.Reflection.Column("Item_Miscellaneous_1")]
        public String ItemMiscellaneous1 { get; set; }

        #endregion
        #region -- ItemMiscellaneous2 --
        [Unique.Lib.NPoco.Column("Item_Miscellaneous_2")]
        [Unique.Utilities.DTO.Reflection.Column("Item_Miscellaneous_2")]
        public String ItemMiscellaneous2 { get; set; }

        #endregion
        #region -- ItemMiscellaneous3 --
        [Unique.Lib.NPoco.Column("Item_Miscellaneous_3")]
        [Unique.Utilities.DTO.Reflection.Column("Item_Miscellaneous_3")]
        public String ItemMiscellaneous3 { get; set; }

        #endregion
        #region -- ItemMiscellaneous4 --
        [Unique.Lib.NPoco.Column("Item_Miscellaneous_4")]
        [Unique.Utilities.DTO.Reflection.Column("Item_Miscellaneous_4")]
        public String ItemMiscellaneous4 { get; set; }

        #endregion
        #region -- ItemMiscellaneous5 --
        [Unique.Lib.NPoco.Column("Item_Miscellaneous_5")]
        [Unique.Utilities.DTO.Reflection.Column("Item_Miscellaneous_5")]
        public String ItemMiscellaneous5 { get; set; }

        #endregion
        #region -- InstallDate --
        /// <summary>
        /// InstallDate is non-nullable and reads DateTime.MinValue when unset. DeleteDate is
        /// nullable, so a row with no delete date can be told apart from one that has a date.
        /// </summary>
        [Unique.Lib.NPoco.Column("Install_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Install_Date")]
        public DateTime InstallDate { get; set; }

        #endregion
        #region -- DeleteDate --
        [Unique.Lib.NPoco.Column("Delete_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Delete_Date")]
        public DateTime? DeleteDate { get; set; }

        #endregion
        #region -- AdjustedOneTimeCost --
        /// <summary>
        /// The adjusted costs are separate columns from OneTimeCost and RecurringCost above. This
        /// class neither derives nor checks one from the other, and AllowCostAdjustment is not
        /// consulted here.
        /// </summary>
        [Unique.Lib.NPoco.Column("Adjusted_One_Time_Cost")]
        [Unique.Utilities.DTO.Reflection.Column("Adjusted_One_Time_Cost")]
        public Decimal? AdjustedOneTimeCost { get; set; }

        #endregion
        #region -- AdjustedRecurringCost --
        [Unique.Lib.NPoco.Column("Adjusted_Recurring_Cost")]
        [Unique.Utilities.DTO.Reflection.Column("Adjusted_Recurring_Cost")]
        public Decimal? AdjustedRecurringCost { get; set; }

        #endregion
        #region -- Quantity --
        /// <summary>
        /// Quantity is a nullable decimal, so fractional quantities such as 2.5 pass through
        /// unchanged.
        /// </summary>
        [Unique.Lib.NPoco.Column("Quantity")]
        [Unique.Utilities.DTO.Reflection.Column("Quantity")]
        public Decimal? Quantity { get; set; }

        #endregion
        #region -- TechnicianGUID --
        [Unique.Lib.NPoco.Column("TechnicianGUID")]
        [Unique.Utilities.DTO.Reflection.Column("TechnicianGUID")]
        public Guid? TechnicianGUID { get; set; }

        #endregion
        #region -- Location --
        [Unique.Lib.NPoco.Column("Location")]
        [Unique.Utilities.DTO.Reflection.Column("Location")]
        public String Location { get; set; }

        #endregion
        #region -- WorkOrderGUID --
        [Unique.Lib.NPoco.Column("WorkOrderGUID")]
        [Unique.Utilities.DTO.Reflection.Column("WorkOrderGUID")]
        public Guid? WorkOrderGUID { get; set; }

        #endregion
        #region -- WorkPackageGUID --
        [Unique.Lib.NPoco.Column("WorkPackageGUID")]
        [Unique.Utilities.DTO.Reflection.Column("WorkPackageGUID")]
        public Guid? WorkPackageGUID { get; set; }

        #endregion
        #region -- VendorMediaImportProjectGUID --
        /// <summary>
        /// The three vendor media import GUIDs are independent nullable columns, and nothing here
        /// requires them to be set together.
        /// </summary>
        [Unique.Lib.NPoco.Column("VendorMediaImportProjectGUID")]
        [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportProjectGUID")]
        public Guid? VendorMediaImportProjectGUID { get; set; }

        #endregion
        #region -- VendorMediaImportPrjFileGUID --
        [Unique.Lib.NPoco.Column("VendorMediaImportPrjFileGUID")]
        [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportPrjFileGUID")]
        public Guid? VendorMediaImportPrjFileGUID { get; set; }

        #endregion
        #region -- VendorMediaImportPrjGroupGUID --
        [Unique.Lib.NPoco.Column("VendorMediaImportPrjGroupGUID")]
        [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportPrjGroupGUID")]
        public Guid? VendorMediaImportPrjGroupGUID { get; set; }

        #endregion
        #region -- Notes --
        [Unique.Lib.NPoco.Column("Notes")]
        [Unique.Utilities.DTO.Reflection.Column("Notes")]
        public String Notes { get; set; }

        #endregion
        #region -- ImportedForeignCurrencyOneTimeCost --
        /// <summary>
        /// The foreign-currency costs are kept apart from OneTimeCost and RecurringCost. No
        /// exchange rate is held in this class, so no conversion between them happens here.
        /// </summary>
        [Unique.Lib.NPoco.Column("Imported_Foreign_Currency_One_Time_Cost")]
        [Unique.Utilities.DTO.Reflection.Column("Imported_Foreign_Currency_One_Time_Cost")]
        public Decimal? ImportedForeignCurrencyOneTimeCost { get; set; }

        #endregion
        #region -- ImportedForeignCurrencyRecurringCost --
        [Unique.Lib.NPoco.Column("Imported_Foreign_Currency_Recurring_Cost")]
        [Unique.Utilities.DTO.Reflection.Column("Imported_Foreign_Currency_Recurring_Cost")]
        public Decimal? ImportedForeignCurrencyRecurringCost { get; set; }
        #endregion
        #endregion

        /// <summary>
        ///  Copy all fields from an current instance to a new instance.
        /// </summary>
        /// <remarks>This is a shallow copy.</remarks>
        public DTOBasic Copy () {
            // MemberwiseClone copies each backing field. Every property is a value type, a
            // nullable value type or an immutable String, so the shallow copy shares no mutable
            // state with its source, and later setter calls on either instance do not affect the
            // other. A property of a mutable reference type would be shared by both.
            return (DTOBasic) MemberwiseClone ();
        }
    }
}
