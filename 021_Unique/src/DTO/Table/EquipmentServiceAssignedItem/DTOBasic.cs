/*
 * Maps one row of the EquipmentServiceAssignedItem table to a serializable object keyed by GUID,
 * with one property per column named by paired Column attributes. It also presents the row through
 * IDTOBillAssignAssoc, which maps the billing start and end dates onto InstallDate and DeleteDate.
 * A column added here is ignored by Compare.IsMatch and has no SchemaDef constant or SchemaName
 * builder until those are extended as well.
 */
using Unique.Utilities.DTO.Reflection;
using System;
using System.Collections.Generic;
using NPocoLib = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.EquipmentServiceAssignedItem {
    /// <summary>
    /// The table name appears in TableOrView, in NPocoLib.TableName and in
    /// SchemaDef.TableOrViewName; all three hold the same string and should change together.
    /// </summary>
    [Serializable()]
    [TableOrView("EquipmentServiceAssignedItem")]
    [NPocoLib.TableName("EquipmentServiceAssignedItem")]
    [NPocoLib.PrimaryKey("GUID")]
    [NPocoLib.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField, IDTOBillAssignAssoc {


        #region Billing start/end date ~ for Billed Assignment


        #region billingStartDate

        /// <summary>
        /// Implemented explicitly, so BillingStartDate is reachable only through an
        /// IDTOBillAssignAssoc reference. The getter never returns null, because InstallDate is a
        /// non-nullable DateTime.
        /// </summary>
        DateTime? IDTOBillAssignAssoc.BillingStartDate {
            get { return InstallDate; }
            // InstallDate cannot hold null, so a null start date is replaced by today's local date
            // at midnight, read from DateTime.Now when the setter runs. For example, setting null
            // at 15:40 stores that day at 00:00.
            set { InstallDate = value.GetValueOrDefault(DateTime.Now.Date); }
        }

        #endregion

        #region billingEndDate

        DateTime? IDTOBillAssignAssoc.BillingEndDate {
            // Unlike the start date, the end date passes null through unchanged because DeleteDate
            // is nullable, which leaves the row with no delete date.
            get { return DeleteDate; }
            set { DeleteDate = value; }
        }

        #endregion


        #endregion


        #region property
        #region GUID
        [PrimaryKey]
        [Column("GUID")]
        [NPocoLib.Column("GUID")]
        public Guid GUID { get; set; }
        #endregion

        #region BilledAssignmentGUID
        [Column("BilledAssignmentGUID")]
        [NPocoLib.Column("BilledAssignmentGUID")]
        public Guid BilledAssignmentGUID { get; set; }
        #endregion

        #region EquipmentServiceItemGUID
        [Column("EquipmentServiceItemGUID")]
        [NPocoLib.Column("EquipmentServiceItemGUID")]
        public Guid EquipmentServiceItemGUID { get; set; }
        #endregion

        #region ItemMiscellaneous1
        /// <summary>
        /// The attribute value, Item_Miscellaneous_1, is what reaches SQL, not the property name.
        /// The same holds for every underscored column below.
        /// </summary>
        [Column("Item_Miscellaneous_1")]
        [NPocoLib.Column("Item_Miscellaneous_1")]
        public string ItemMiscellaneous1 { get; set; }
        #endregion

        #region ItemMiscellaneous2
        [Column("Item_Miscellaneous_2")]
        [NPocoLib.Column("Item_Miscellaneous_2")]
        public string ItemMiscellaneous2 { get; set; }
        #endregion

        #region ItemMiscellaneous3
        [Column("Item_Miscellaneous_3")]
        [NPocoLib.Column("Item_Miscellaneous_3")]
        public string ItemMiscellaneous3 { get; set; }
        #endregion

        #region ItemMiscellaneous4
        [Column("Item_Miscellaneous_4")]
        [NPocoLib.Column("Item_Miscellaneous_4")]
        public string ItemMiscellaneous4 { get; set; }
        #endregion

        #region ItemMiscellaneous5
        [Column("Item_Miscellaneous_5")]
        [NPocoLib.Column("Item_Miscellaneous_5")]
        public string ItemMiscellaneous5 { get; set; }
        #endregion

        #region InstallDate
        /// <summary>
        /// A new DTOBasic starts with InstallDate at DateTime.MinValue, since no initializer sets
        /// it.
        /// </summary>
        [Column("Install_Date")]
        [NPocoLib.Column("Install_Date")]
        public DateTime InstallDate { get; set; }
        #endregion

        #region DeleteDate
        [Column("Delete_Date")]
        [NPocoLib.Column("Delete_Date")]
        public DateTime? DeleteDate { get; set; }
        #endregion

        #region AdjustedOneTimeCost
        /// <summary>
        /// The cost and quantity fields are nullable decimals, so a missing value stays null
        /// instead of becoming zero.
        /// </summary>
        [Column("Adjusted_One_Time_Cost")]
        [NPocoLib.Column("Adjusted_One_Time_Cost")]
        public decimal? AdjustedOneTimeCost { get; set; }
        #endregion

        #region AdjustedRecurringCost
        [Column("Adjusted_Recurring_Cost")]
        [NPocoLib.Column("Adjusted_Recurring_Cost")]
        public decimal? AdjustedRecurringCost { get; set; }
        #endregion

        #region Quantity
        [Column("Quantity")]
        [NPocoLib.Column("Quantity")]
        public decimal? Quantity { get; set; }
        #endregion

        #region TechnicianGUID
        [Column("TechnicianGUID")]
        [NPocoLib.Column("TechnicianGUID")]
        public Guid? TechnicianGUID { get; set; }
        #endregion

        #region Location
        [Column("Location")]
        [NPocoLib.Column("Location")]
        public string Location { get; set; }
        #endregion

        #region WorkOrderGUID
        [Column("WorkOrderGUID")]
        [NPocoLib.Column("WorkOrderGUID")]
        public Guid? WorkOrderGUID { get; set; }
        #endregion

        #region WorkPackageGUID
        [Column("WorkPackageGUID")]
        [NPocoLib.Column("WorkPackageGUID")]
        public Guid? WorkPackageGUID { get; set; }
        #endregion

        #region VendorMediaImportProjectGUID
        [Column("VendorMediaImportProjectGUID")]
        [NPocoLib.Column("VendorMediaImportProjectGUID")]
        public Guid? VendorMediaImportProjectGUID { get; set; }
        #endregion

        #region VendorMediaImportPrjFileGUID
        [Column("VendorMediaImportPrjFileGUID")]
        [NPocoLib.Column("VendorMediaImportPrjFileGUID")]
        public Guid? VendorMediaImportPrjFileGUID { get; set; }
        #endregion

        #region VendorMediaImportPrjGroupGUID
        [Column("VendorMediaImportPrjGroupGUID")]
        [NPocoLib.Column("VendorMediaImportPrjGroupGUID")]
        public Guid? VendorMediaImportPrjGroupGUID { get; set; }
        #endregion

        #region Notes
        [Column("Notes")]
        [NPocoLib.Column("Notes")]
        public string Notes { get; set; }
        #endregion

        #region ImportedForeignCurrencyOneTimeCost
        /// <summary>
        /// Imported foreign-currency costs sit in their own columns beside the adjusted costs, and
        /// IsMatch compares both pairs.
        /// </summary>
        [Column("Imported_Foreign_Currency_One_Time_Cost")]
        [NPocoLib.Column("Imported_Foreign_Currency_One_Time_Cost")]
        public decimal? ImportedForeignCurrencyOneTimeCost { get; set; }
        #endregion

        #region ImportedForeignCurrencyRecurringCost
        [Column("Imported_Foreign_Currency_Recurring_Cost")]
        [NPocoLib.Column("Imported_Foreign_Currency_Recurring_Cost")]
        public decimal? ImportedForeignCurrencyRecurringCost { get; set; }
        #endregion

        #endregion

        #region Utility methods

        /// <summary>
        /// shallow copy - make a copy of the current object. the returned copy is a different reference from the original one
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy() {
            // Every property is a value type or an immutable string, so setting a property on the
            // shallow clone leaves this object unchanged.
            return (DTOBasic) this.MemberwiseClone();
        }
        #endregion

    }
}
