/*
 * Describes one row of the EquipmentServiceMainDynamic view: the equipment or service name, type
 * key, costs, three billing-policy bytes, part data, vendor, provider and manufacturer keys, stock
 * levels, category keys, notes and five misc text columns. SchemaName returns the column names,
 * bare or prefixed with the view name. DTOBasic maps each row through paired Column attributes.
 * Query binds CommonQuery to DTOBasic. There is no SchemaDef here, so column names are available
 * only from SchemaName methods and the attribute strings, and those literals must be kept equal by
 * hand.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.EquipmentServiceMainDynamic
{
    /// <summary>
    /// The only name source in this namespace. Its methods need no state, so any instance gives the
    /// same strings.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "EquipmentServiceMainDynamic";
        }

        /// <summary>
        /// Worked example: FnGUID() gives "GUID", and FnGUID(true) gives
        /// "EquipmentServiceMainDynamic.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            string name = "GUID";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnEquipmentorServiceName(bool includeTableName = false) {
            string name = "Equipment_or_Service_Name";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnEquipmentServiceTypeGUID(bool includeTableName = false) {
            string name = "EquipmentServiceTypeGUID";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnOneTimeCost(bool includeTableName = false) {
            string name = "One_Time_Cost";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnRecurringCost(bool includeTableName = false) {
            string name = "Recurring_Cost";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        /// <summary>
        /// The three billing-policy methods return names of columns that DTOBasic holds as byte?
        /// values.
        /// </summary>
        public string FnZeroCostBillingPolicy(bool includeTableName = false) {
            string name = "Zero_Cost_Billing_Policy";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnVendorImportChargeBillingPolicy(bool includeTableName = false) {
            string name = "Vendor_Import_Charge_Billing_Policy";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnSystemChargeBillingPolicy(bool includeTableName = false) {
            string name = "System_Charge_Billing_Policy";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnPartNumber(bool includeTableName = false) {
            string name = "Part_Number";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnPartName(bool includeTableName = false) {
            string name = "Part_Name";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnDescription(bool includeTableName = false) {
            string name = "Description";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnVendorGUID(bool includeTableName = false) {
            string name = "VendorGUID";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnVendorEquipmentName(bool includeTableName = false) {
            string name = "Vendor_Equipment_Name";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnServiceProviderGUID(bool includeTableName = false) {
            string name = "ServiceProviderGUID";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnManufacturerGUID(bool includeTableName = false) {
            string name = "ManufacturerGUID";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        /// <summary>
        /// The medium and low stock-level columns pair with two decimal? properties on DTOBasic.
        /// </summary>
        public string FnMediumSafetyStockLevel(bool includeTableName = false) {
            string name = "Medium_Safety_Stock_Level";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnLowSafetyStockLevel(bool includeTableName = false) {
            string name = "Low_Safety_Stock_Level";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnTypeOfServiceGUID(bool includeTableName = false) {
            string name = "TypeOfServiceGUID";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnReportCategoryGUID(bool includeTableName = false) {
            string name = "ReportCategoryGUID";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnCategory(bool includeTableName = false) {
            string name = "Category";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnNotes(bool includeTableName = false) {
            string name = "Notes";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        /// <summary>
        /// FnESMisc1 to FnESMisc5 follow one pattern. For example, FnESMisc3(true) returns
        /// "EquipmentServiceMainDynamic.ES_Misc_3".
        /// </summary>
        public string FnESMisc1(bool includeTableName = false) {
            string name = "ES_Misc_1";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnESMisc2(bool includeTableName = false) {
            string name = "ES_Misc_2";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnESMisc3(bool includeTableName = false) {
            string name = "ES_Misc_3";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnESMisc4(bool includeTableName = false) {
            string name = "ES_Misc_4";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }
        public string FnESMisc5(bool includeTableName = false) {
            string name = "ES_Misc_5";
            if (includeTableName) name = "EquipmentServiceMainDynamic." + name;
            return name;
        }

    }

    /// <summary>
    /// Both table attributes name the same view. Under [ExplicitColumns], a property is mapped only
    /// if it carries the Column attribute.
    /// </summary>
    [Serializable]
    [TableOrView("EquipmentServiceMainDynamic")]
    [TableName("EquipmentServiceMainDynamic")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        /// <summary>
        /// Column is fully qualified because both imported namespaces define one. The two
        /// attributes must give the same column string.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Equipment_or_Service_Name")]
        [Unique.Lib.NPoco.Column("Equipment_or_Service_Name")]
        public string EquipmentorServiceName { get; set; }

        /// <summary>
        /// Besides GUID, the only non-nullable key, so every instance holds a type reference, while
        /// the vendor, provider, manufacturer, service and report keys are Guid?.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("EquipmentServiceTypeGUID")]
        [Unique.Lib.NPoco.Column("EquipmentServiceTypeGUID")]
        public Guid EquipmentServiceTypeGUID { get; set; }

        /// <summary>
        /// Costs are decimal?, so an absent cost stays null and is kept apart from a cost of 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("One_Time_Cost")]
        [Unique.Lib.NPoco.Column("One_Time_Cost")]
        public decimal? OneTimeCost { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Recurring_Cost")]
        [Unique.Lib.NPoco.Column("Recurring_Cost")]
        public decimal? RecurringCost { get; set; }

        /// <summary>
        /// Each policy is a byte?, holding 0 to 255 or null. Any meaning of the values is defined
        /// elsewhere.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Zero_Cost_Billing_Policy")]
        [Unique.Lib.NPoco.Column("Zero_Cost_Billing_Policy")]
        public byte? ZeroCostBillingPolicy { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Vendor_Import_Charge_Billing_Policy")]
        [Unique.Lib.NPoco.Column("Vendor_Import_Charge_Billing_Policy")]
        public byte? VendorImportChargeBillingPolicy { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("System_Charge_Billing_Policy")]
        [Unique.Lib.NPoco.Column("System_Charge_Billing_Policy")]
        public byte? SystemChargeBillingPolicy { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Part_Number")]
        [Unique.Lib.NPoco.Column("Part_Number")]
        public string PartNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Part_Name")]
        [Unique.Lib.NPoco.Column("Part_Name")]
        public string PartName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Description")]
        [Unique.Lib.NPoco.Column("Description")]
        public string Description { get; set; }

        /// <summary>
        /// VendorGUID is a nullable key, separate from the free-text Vendor_Equipment_Name column
        /// that follows.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("VendorGUID")]
        [Unique.Lib.NPoco.Column("VendorGUID")]
        public Guid? VendorGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Vendor_Equipment_Name")]
        [Unique.Lib.NPoco.Column("Vendor_Equipment_Name")]
        public string VendorEquipmentName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ServiceProviderGUID")]
        [Unique.Lib.NPoco.Column("ServiceProviderGUID")]
        public Guid? ServiceProviderGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ManufacturerGUID")]
        [Unique.Lib.NPoco.Column("ManufacturerGUID")]
        public Guid? ManufacturerGUID { get; set; }

        /// <summary>
        /// Both safety-stock levels are decimal?, so either can be null independently of the other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Medium_Safety_Stock_Level")]
        [Unique.Lib.NPoco.Column("Medium_Safety_Stock_Level")]
        public decimal? MediumSafetyStockLevel { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Low_Safety_Stock_Level")]
        [Unique.Lib.NPoco.Column("Low_Safety_Stock_Level")]
        public decimal? LowSafetyStockLevel { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("TypeOfServiceGUID")]
        [Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
        public Guid? TypeOfServiceGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ReportCategoryGUID")]
        [Unique.Lib.NPoco.Column("ReportCategoryGUID")]
        public Guid? ReportCategoryGUID { get; set; }

        /// <summary>
        /// Category is free text, separate from the ReportCategoryGUID key just above.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Category")]
        [Unique.Lib.NPoco.Column("Category")]
        public string Category { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Notes")]
        [Unique.Lib.NPoco.Column("Notes")]
        public string Notes { get; set; }

        /// <summary>
        /// ES_Misc_1 to ES_Misc_5 are five parallel free-text columns mapped one-to-one.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ES_Misc_1")]
        [Unique.Lib.NPoco.Column("ES_Misc_1")]
        public string ESMisc1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ES_Misc_2")]
        [Unique.Lib.NPoco.Column("ES_Misc_2")]
        public string ESMisc2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ES_Misc_3")]
        [Unique.Lib.NPoco.Column("ES_Misc_3")]
        public string ESMisc3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ES_Misc_4")]
        [Unique.Lib.NPoco.Column("ES_Misc_4")]
        public string ESMisc4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ES_Misc_5")]
        [Unique.Lib.NPoco.Column("ES_Misc_5")]
        public string ESMisc5 { get; set; }

        /// <summary>
        /// MemberwiseClone gives a shallow copy. Since every member is a value type, a nullable
        /// value type or a string, edits to the copy do not reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// An empty subclass that fixes CommonQuery's row type to this view's DTOBasic.
    /// </summary>
    public class Query: CommonQuery<DTOBasic>
    {
    }
}
