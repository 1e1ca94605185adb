/*
 * Maps the EquipmentServiceMain table to code. SchemaName returns each column name, optionally
 * prefixed with the table name, for building query text. DTOBasic carries one row, and its two
 * sets of Column attributes name the same columns. Compare.IsMatch tests two rows field by field,
 * and Query.GetHelper returns a query helper typed on DTOBasic and SchemaName. Column names are
 * written as string literals in each Fn method and again in the attributes on DTOBasic. Renaming a
 * column means editing every copy, or the query text and the row mapping will refer to different
 * columns.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.EquipmentServiceMain
{
    #region Schema
    // *********************************************************************
    //  Table DB Helper Class
    //  EquipmentServiceMain
    // *********************************************************************
    //   *** This is a generated class. DO NOT modify this manually. ***
    public class SchemaName
    {

        #region Table Table
        /// <summary>
        /// The table name is a literal here and in the TableOrView and TableName attributes on
        /// DTOBasic. All three must be changed together.
        /// </summary>
        public string TableOrViewName()
        {
            return "EquipmentServiceMain";
        }

        #endregion

        #region Query Helper Methods
        /// <summary>
        /// Each Fn method holds its column name as a literal and, with includeTableName set, puts
        /// the table name and a dot in front. FnGUID() gives GUID and FnGUID(true) gives
        /// EquipmentServiceMain.GUID. The prefixed form is needed when a query joins another table
        /// that also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var value = "GUID";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        /// <summary>
        /// The column is Equipment_or_Service_Name, with underscores and a lower-case "or". The
        /// property is EquipmentorServiceName, so query text must come from this method, not from
        /// the property name.
        /// </summary>
        public string FnEquipmentorServiceName(bool includeTableName = false)
        {
            var value = "Equipment_or_Service_Name";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        /// <summary>
        /// This column backs the one Guid link on DTOBasic that is not nullable.
        /// </summary>
        public string FnEquipmentServiceTypeGUID(bool includeTableName = false)
        {
            var value = "EquipmentServiceTypeGUID";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        /// <summary>
        /// The two cost columns map to nullable decimals on DTOBasic. FnOneTimeCost(true) gives
        /// EquipmentServiceMain.One_Time_Cost.
        /// </summary>
        public string FnOneTimeCost(bool includeTableName = false)
        {
            var value = "One_Time_Cost";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnRecurringCost(bool includeTableName = false)
        {
            var value = "Recurring_Cost";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        /// <summary>
        /// The three billing policy columns map to nullable byte properties. A value is therefore
        /// null or a whole number from 0 to 255.
        /// </summary>
        public string FnZeroCostBillingPolicy(bool includeTableName = false)
        {
            var value = "Zero_Cost_Billing_Policy";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnVendorImportChargeBillingPolicy(bool includeTableName = false)
        {
            var value = "Vendor_Import_Charge_Billing_Policy";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnSystemChargeBillingPolicy(bool includeTableName = false)
        {
            var value = "System_Charge_Billing_Policy";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        /// <summary>
        /// Part_Number and Part_Name map to PartNumber and PartName; only the underscore differs
        /// between column and property.
        /// </summary>
        public string FnPartNumber(bool includeTableName = false)
        {
            var value = "Part_Number";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnPartName(bool includeTableName = false)
        {
            var value = "Part_Name";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnDescription(bool includeTableName = false)
        {
            var value = "Description";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        /// <summary>
        /// VendorGUID, ServiceProviderGUID, ManufacturerGUID, TypeOfServiceGUID and
        /// ReportCategoryGUID have the same spelling as column and property, so their Fn methods
        /// return the property name.
        /// </summary>
        public string FnVendorGUID(bool includeTableName = false)
        {
            var value = "VendorGUID";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnVendorEquipmentName(bool includeTableName = false)
        {
            var value = "Vendor_Equipment_Name";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnServiceProviderGUID(bool includeTableName = false)
        {
            var value = "ServiceProviderGUID";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnManufacturerGUID(bool includeTableName = false)
        {
            var value = "ManufacturerGUID";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnAbbreviation(bool includeTableName = false)
        {
            var value = "Abbreviation";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        /// <summary>
        /// The two safety stock columns map to nullable decimals. FnLowSafetyStockLevel(true) gives
        /// EquipmentServiceMain.Low_Safety_Stock_Level.
        /// </summary>
        public string FnMediumSafetyStockLevel(bool includeTableName = false)
        {
            var value = "Medium_Safety_Stock_Level";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnLowSafetyStockLevel(bool includeTableName = false)
        {
            var value = "Low_Safety_Stock_Level";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnTypeOfServiceGUID(bool includeTableName = false)
        {
            var value = "TypeOfServiceGUID";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnReportCategoryGUID(bool includeTableName = false)
        {
            var value = "ReportCategoryGUID";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnCategory(bool includeTableName = false)
        {
            var value = "Category";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnNotes(bool includeTableName = false)
        {
            var value = "Notes";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        /// <summary>
        /// The five misc column names differ from their properties: FnESMisc1() gives ES_Misc_1,
        /// and FnESMisc1(true) gives EquipmentServiceMain.ES_Misc_1. The same pattern runs through
        /// ES_Misc_5.
        /// </summary>
        public string FnESMisc1(bool includeTableName = false)
        {
            var value = "ES_Misc_1";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnESMisc2(bool includeTableName = false)
        {
            var value = "ES_Misc_2";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnESMisc3(bool includeTableName = false)
        {
            var value = "ES_Misc_3";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnESMisc4(bool includeTableName = false)
        {
            var value = "ES_Misc_4";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnESMisc5(bool includeTableName = false)
        {
            var value = "ES_Misc_5";
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }

        #endregion
    }

    #endregion
    #region DTO
    // *********************************************************************
    //  EquipmentServiceMain Table DTO
    //  EquipmentServiceMain
    // *********************************************************************
    //   *** This is a generated class. DO NOT modify this manually. ***

    [Serializable]
    [TableOrView("EquipmentServiceMain")]
    [Unique.Lib.NPoco.TableName("EquipmentServiceMain")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        #region Basic
        /// <summary>
        /// Every property carries two Column attributes naming the same column, and both must be
        /// kept equal to the literal in the matching Fn method. GUID is also the key in both key
        /// markers: this PrimaryKey and the class-level PrimaryKey("GUID").
        /// </summary>
        [PrimaryKey()]
        [Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Column("Equipment_or_Service_Name")]
        [Unique.Lib.NPoco.Column("Equipment_or_Service_Name")]
        public string EquipmentorServiceName { get; set; }
        /// <summary>
        /// A non-nullable Guid, unlike the other five Guid links, which are Guid?. A row object
        /// always holds a value here and cannot represent a null from the column.
        /// </summary>
        [Column("EquipmentServiceTypeGUID")]
        [Unique.Lib.NPoco.Column("EquipmentServiceTypeGUID")]
        public System.Guid EquipmentServiceTypeGUID { get; set; }
        /// <summary>
        /// Null and zero are different values: IsMatch treats a null cost and a 0 cost as a
        /// mismatch.
        /// </summary>
        [Column("One_Time_Cost")]
        [Unique.Lib.NPoco.Column("One_Time_Cost")]
        public decimal? OneTimeCost { get; set; }
        [Column("Recurring_Cost")]
        [Unique.Lib.NPoco.Column("Recurring_Cost")]
        public decimal? RecurringCost { get; set; }
        /// <summary>
        /// Nullable byte, so null and 0 are distinct states. Compare.IsMatch treats them as
        /// different.
        /// </summary>
        [Column("Zero_Cost_Billing_Policy")]
        [Unique.Lib.NPoco.Column("Zero_Cost_Billing_Policy")]
        public byte? ZeroCostBillingPolicy { get; set; }
        [Column("Vendor_Import_Charge_Billing_Policy")]
        [Unique.Lib.NPoco.Column("Vendor_Import_Charge_Billing_Policy")]
        public byte? VendorImportChargeBillingPolicy { get; set; }
        [Column("System_Charge_Billing_Policy")]
        [Unique.Lib.NPoco.Column("System_Charge_Billing_Policy")]
        public byte? SystemChargeBillingPolicy { get; set; }
        [Column("Part_Number")]
        [Unique.Lib.NPoco.Column("Part_Number")]
        public string PartNumber { get; set; }
        [Column("Part_Name")]
        [Unique.Lib.NPoco.Column("Part_Name")]
        public string PartName { get; set; }
        [Column("Description")]
        [Unique.Lib.NPoco.Column("Description")]
        public string Description { get; set; }
        /// <summary>
        /// Nullable, so a row may have no vendor link. Two nulls match in IsMatch, while a null
        /// against any Guid does not.
        /// </summary>
        [Column("VendorGUID")]
        [Unique.Lib.NPoco.Column("VendorGUID")]
        public System.Guid? VendorGUID { get; set; }
        [Column("Vendor_Equipment_Name")]
        [Unique.Lib.NPoco.Column("Vendor_Equipment_Name")]
        public string VendorEquipmentName { get; set; }
        [Column("ServiceProviderGUID")]
        [Unique.Lib.NPoco.Column("ServiceProviderGUID")]
        public System.Guid? ServiceProviderGUID { get; set; }
        [Column("ManufacturerGUID")]
        [Unique.Lib.NPoco.Column("ManufacturerGUID")]
        public System.Guid? ManufacturerGUID { get; set; }
        [Column("Abbreviation")]
        [Unique.Lib.NPoco.Column("Abbreviation")]
        public string Abbreviation { get; set; }
        /// <summary>
        /// Medium and low stock levels are independent nullable decimals. Nothing in this class
        /// ties one to the other.
        /// </summary>
        [Column("Medium_Safety_Stock_Level")]
        [Unique.Lib.NPoco.Column("Medium_Safety_Stock_Level")]
        public decimal? MediumSafetyStockLevel { get; set; }
        [Column("Low_Safety_Stock_Level")]
        [Unique.Lib.NPoco.Column("Low_Safety_Stock_Level")]
        public decimal? LowSafetyStockLevel { get; set; }
        [Column("TypeOfServiceGUID")]
        [Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID { get; set; }
        [Column("ReportCategoryGUID")]
        [Unique.Lib.NPoco.Column("ReportCategoryGUID")]
        public System.Guid? ReportCategoryGUID { get; set; }
        [Column("Category")]
        [Unique.Lib.NPoco.Column("Category")]
        public string Category { get; set; }
        [Column("Notes")]
        [Unique.Lib.NPoco.Column("Notes")]
        public string Notes { get; set; }
        [Column("ES_Misc_1")]
        [Unique.Lib.NPoco.Column("ES_Misc_1")]
        public string ESMisc1 { get; set; }
        [Column("ES_Misc_2")]
        [Unique.Lib.NPoco.Column("ES_Misc_2")]
        public string ESMisc2 { get; set; }
        [Column("ES_Misc_3")]
        [Unique.Lib.NPoco.Column("ES_Misc_3")]
        public string ESMisc3 { get; set; }
        [Column("ES_Misc_4")]
        [Unique.Lib.NPoco.Column("ES_Misc_4")]
        public string ESMisc4 { get; set; }
        [Column("ES_Misc_5")]
        [Unique.Lib.NPoco.Column("ES_Misc_5")]
        public string ESMisc5 { get; set; }

        #endregion

        #region Helper Methods

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a value type, a nullable value
        /// type or an immutable string, so edits to the copy never reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion
    }

    #endregion
    #region IsEqual
    // *********************************************************************
    //  IsEqual Helper Method
    //  EquipmentServiceMain
    // *********************************************************************
    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, since their properties are read directly. Fields are
        /// checked in declaration order and the first difference returns false, so rows with
        /// different GUIDs exit after one test. Strings compare by content and case, so Category
        /// values Tools and tools differ, while two null strings match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.EquipmentorServiceName != second.EquipmentorServiceName) { return false; }
            if (first.EquipmentServiceTypeGUID != second.EquipmentServiceTypeGUID) { return false; }
            // Decimal equality compares numeric value, not scale, so 10.5 and 10.50 match. Null
            // against 0 does not.
            if (first.OneTimeCost != second.OneTimeCost) { return false; }
            if (first.RecurringCost != second.RecurringCost) { return false; }
            // Nullable byte comparison: both null matches, and null against 0 does not.
            if (first.ZeroCostBillingPolicy != second.ZeroCostBillingPolicy) { return false; }
            if (first.VendorImportChargeBillingPolicy != second.VendorImportChargeBillingPolicy) { return false; }
            if (first.SystemChargeBillingPolicy != second.SystemChargeBillingPolicy) { return false; }
            if (first.PartNumber != second.PartNumber) { return false; }
            if (first.PartName != second.PartName) { return false; }
            if (first.Description != second.Description) { return false; }
            // Nullable Guid comparison: a match needs both null or both holding the same Guid.
            if (first.VendorGUID != second.VendorGUID) { return false; }
            if (first.VendorEquipmentName != second.VendorEquipmentName) { return false; }
            if (first.ServiceProviderGUID != second.ServiceProviderGUID) { return false; }
            if (first.ManufacturerGUID != second.ManufacturerGUID) { return false; }
            if (first.Abbreviation != second.Abbreviation) { return false; }
            if (first.MediumSafetyStockLevel != second.MediumSafetyStockLevel) { return false; }
            if (first.LowSafetyStockLevel != second.LowSafetyStockLevel) { return false; }
            if (first.TypeOfServiceGUID != second.TypeOfServiceGUID) { return false; }
            if (first.ReportCategoryGUID != second.ReportCategoryGUID) { return false; }
            if (first.Category != second.Category) { return false; }
            if (first.Notes != second.Notes) { return false; }
            // The misc fields are case-sensitive strings like the others, so a difference in case
            // alone makes the rows differ.
            if (first.ESMisc1 != second.ESMisc1) { return false; }
            if (first.ESMisc2 != second.ESMisc2) { return false; }
            if (first.ESMisc3 != second.ESMisc3) { return false; }
            if (first.ESMisc4 != second.ESMisc4) { return false; }
            if (first.ESMisc5 != second.ESMisc5) { return false; }
            return true;
        }
    }
    #endregion
    #region Gets
    // *********************************************************************
    //  Query Helper Single Item
    //  EquipmentServiceMain
    // *********************************************************************
    //   *** This is a generated class. DO NOT modify this manually. ***
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call builds a new helper, typed on this file's DTOBasic for rows and SchemaName for
        /// column names.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion

}
