


/*
 * Produces column names for SQL text over the EquipmentServiceAssignedItem table. Each builder
 * returns its SchemaDef column bare or, with includeTableName true, prefixed by the table name and
 * a dot, without quoting. The class also implements ISchemaBillAssignAssoc, so generic
 * bill-assignment code can ask for the billing end date column, which here is Delete_Date.
 * Query.GetHelper passes this class as the schema type of its InstanceTableQuery.
 */
namespace Unique.DTO.Table.EquipmentServiceAssignedItem {
    public class SchemaName : ISchemaBillAssignAssoc {

        /// <summary>
        /// Reachable only through an ISchemaBillAssignAssoc reference, and it mirrors DTOBasic,
        /// where BillingEndDate reads and writes DeleteDate. With true it returns
        /// "EquipmentServiceAssignedItem.Delete_Date".
        /// </summary>
        string ISchemaBillAssignAssoc.FnBillingEndDate(bool includeTableName) {

            return FnDeleteDate(includeTableName);
        }


        /// <summary>
        /// Every builder below puts this same table-name string before the dot.
        /// </summary>
        public string TableOrViewName() {

            return SchemaDef.TableOrViewName;
        }


        #region Full Name Builder methods

        
        /// <summary>
        /// FnGUID(true) returns "EquipmentServiceAssignedItem.GUID" and FnGUID() returns "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdGUID : SchemaDef.FdGUID;

        }


        /// <summary>
        /// BilledAssignmentHardwareAssoc, BilledAssignmentLandRadioAssoc and
        /// BilledAssignmentSegmentAssoc also have a BilledAssignmentGUID column, so in a join with
        /// one of them only the qualified form is unambiguous.
        /// </summary>
        public string FnBilledAssignmentGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdBilledAssignmentGUID : SchemaDef.FdBilledAssignmentGUID;

        }


        public string FnEquipmentServiceItemGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdEquipmentServiceItemGUID : SchemaDef.FdEquipmentServiceItemGUID;

        }


        /// <summary>
        /// Returns the underscored column name rather than the property name. For example,
        /// FnItemMiscellaneous1() gives "Item_Miscellaneous_1", not "ItemMiscellaneous1".
        /// </summary>
        public string FnItemMiscellaneous1(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdItemMiscellaneous1 : SchemaDef.FdItemMiscellaneous1;

        }


        public string FnItemMiscellaneous2(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdItemMiscellaneous2 : SchemaDef.FdItemMiscellaneous2;

        }


        public string FnItemMiscellaneous3(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdItemMiscellaneous3 : SchemaDef.FdItemMiscellaneous3;

        }


        public string FnItemMiscellaneous4(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdItemMiscellaneous4 : SchemaDef.FdItemMiscellaneous4;

        }


        public string FnItemMiscellaneous5(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdItemMiscellaneous5 : SchemaDef.FdItemMiscellaneous5;

        }


        /// <summary>
        /// This is the column behind the billing start date that DTOBasic exposes through
        /// IDTOBillAssignAssoc.
        /// </summary>
        public string FnInstallDate(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdInstallDate : SchemaDef.FdInstallDate;

        }


        /// <summary>
        /// FnBillingEndDate also returns this name, so changing SchemaDef.FdDeleteDate moves both.
        /// </summary>
        public string FnDeleteDate(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdDeleteDate : SchemaDef.FdDeleteDate;

        }


        /// <summary>
        /// The qualified form is plain concatenation with no brackets or quotes, so
        /// FnAdjustedOneTimeCost(true) is "EquipmentServiceAssignedItem.Adjusted_One_Time_Cost".
        /// </summary>
        public string FnAdjustedOneTimeCost(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdAdjustedOneTimeCost : SchemaDef.FdAdjustedOneTimeCost;

        }


        public string FnAdjustedRecurringCost(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdAdjustedRecurringCost : SchemaDef.FdAdjustedRecurringCost;

        }


        public string FnQuantity(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdQuantity : SchemaDef.FdQuantity;

        }


        public string FnTechnicianGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdTechnicianGUID : SchemaDef.FdTechnicianGUID;

        }


        public string FnLocation(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdLocation : SchemaDef.FdLocation;

        }


        public string FnWorkOrderGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdWorkOrderGUID : SchemaDef.FdWorkOrderGUID;

        }


        public string FnWorkPackageGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdWorkPackageGUID : SchemaDef.FdWorkPackageGUID;

        }


        public string FnVendorMediaImportProjectGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdVendorMediaImportProjectGUID : SchemaDef.FdVendorMediaImportProjectGUID;

        }


        /// <summary>
        /// The Prj abbreviation is kept exactly as in SchemaDef, so this builder returns
        /// "VendorMediaImportPrjFileGUID" or its table-qualified form.
        /// </summary>
        public string FnVendorMediaImportPrjFileGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdVendorMediaImportPrjFileGUID : SchemaDef.FdVendorMediaImportPrjFileGUID;

        }


        public string FnVendorMediaImportPrjGroupGUID(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdVendorMediaImportPrjGroupGUID : SchemaDef.FdVendorMediaImportPrjGroupGUID;

        }


        public string FnNotes(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdNotes : SchemaDef.FdNotes;

        }


        /// <summary>
        /// Long names pass through unchanged, so with true this returns
        /// "EquipmentServiceAssignedItem.Imported_Foreign_Currency_One_Time_Cost".
        /// </summary>
        public string FnImportedForeignCurrencyOneTimeCost(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdImportedForeignCurrencyOneTimeCost : SchemaDef.FdImportedForeignCurrencyOneTimeCost;

        }


        public string FnImportedForeignCurrencyRecurringCost(bool includeTableName = false) {

            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdImportedForeignCurrencyRecurringCost : SchemaDef.FdImportedForeignCurrencyRecurringCost;

        }

        #endregion
        
    }
}
