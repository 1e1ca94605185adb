/*
 * Describes the GlobalSearchBillableCost view in three ways. SchemaDef holds the view and column
 * names as constants, SchemaName returns each one as a bare or view-qualified name, and DTOBasic
 * is the row class bound to the same columns by attributes. Query ties the generic CommonQuery to
 * DTOBasic for this view. No state is shared: SchemaDef is all constants and SchemaName has no
 * fields, so one SchemaName instance can be reused anywhere. The DTOBasic attributes repeat the
 * column strings literally instead of reading SchemaDef, so a renamed column must be changed in
 * both places.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.GlobalSearchBillableCost
{
    /// <summary>
    /// Each Fd constant is the exact column name in the view. As const strings they are compiled
    /// into callers, so a changed value needs those callers rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The view name used as the prefix of every qualified name SchemaName builds. It is also
        /// repeated in the class attributes on DTOBasic.
        /// </summary>
        public const string TableOrViewName = "GlobalSearchBillableCost";
        public const string FdGUID = "GUID";
        public const string FdSolrCategory = "SolrCategory";
        /// <summary>
        /// EquipmentServiceTypeGUID is the one link key that DTOBasic holds as a non-nullable Guid.
        /// The five link keys after it are nullable there.
        /// </summary>
        public const string FdEquipmentServiceTypeGUID = "EquipmentServiceTypeGUID";
        public const string FdVendorGUID = "VendorGUID";
        public const string FdServiceProviderGUID = "ServiceProviderGUID";
        public const string FdManufacturerGUID = "ManufacturerGUID";
        public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
        public const string FdReportCategoryGUID = "ReportCategoryGUID";
        /// <summary>
        /// Only the equipment name is a PrimarySearchField; every other search column here is a
        /// SecondarySearchField.
        /// </summary>
        public const string FdPrimarySearchFieldEquipmentName = "PrimarySearchField_Equipment_Name";
        public const string FdSecondarySearchFieldVendorEquipmentName = "SecondarySearchField_Vendor_Equipment_Name";
        public const string FdSecondarySearchFieldPartName = "SecondarySearchField_Part_Name";
        public const string FdSecondarySearchFieldPartNumber = "SecondarySearchField_Part_Number";
        public const string FdSecondarySearchFieldDescription = "SecondarySearchField_Description";
        public const string FdSecondarySearchFieldAbbreviation = "SecondarySearchField_Abbreviation";
        /// <summary>
        /// The cost and safety stock columns are Nullable&lt;decimal&gt; in DTOBasic, although
        /// SchemaDef stores every name alike as a string.
        /// </summary>
        public const string FdSecondarySearchFieldOneTimeCost = "SecondarySearchField_One_Time_Cost";
        public const string FdSecondarySearchFieldRecurringCost = "SecondarySearchField_Recurring_Cost";
        public const string FdSecondarySearchFieldZeroCostBillingPolicy = "SecondarySearchField_Zero_Cost_Billing_Policy";
        public const string FdSecondarySearchFieldMediumSafetyStockLevel = "SecondarySearchField_Medium_Safety_Stock_Level";
        public const string FdSecondarySearchFieldLowSafetyStockLevel = "SecondarySearchField_Low_Safety_Stock_Level";
        public const string FdSecondarySearchFieldCategory = "SecondarySearchField_Category";
        public const string FdSecondarySearchFieldNotes = "SecondarySearchField_Notes";
        /// <summary>
        /// The five ES_Misc columns differ only in their trailing digit, 1 to 5.
        /// </summary>
        public const string FdSecondarySearchFieldESMisc1 = "SecondarySearchField_ES_Misc_1";
        public const string FdSecondarySearchFieldESMisc2 = "SecondarySearchField_ES_Misc_2";
        public const string FdSecondarySearchFieldESMisc3 = "SecondarySearchField_ES_Misc_3";
        public const string FdSecondarySearchFieldESMisc4 = "SecondarySearchField_ES_Misc_4";
        public const string FdSecondarySearchFieldESMisc5 = "SecondarySearchField_ES_Misc_5";
        public const string FdSecondarySearchFieldEquipmentOrServiceType = "SecondarySearchField_Equipment_Or_Service_Type";
        public const string FdSecondarySearchFieldVendorName = "SecondarySearchField_Vendor_Name";
        /// <summary>
        /// ServiceProvider_Name joins Service and Provider without an underscore, and
        /// Type_of_Service_Name below uses a lowercase of. Column names therefore cannot be rebuilt
        /// from constant names by inserting underscores.
        /// </summary>
        public const string FdSecondarySearchFieldServiceProviderName = "SecondarySearchField_ServiceProvider_Name";
        public const string FdSecondarySearchFieldManufacturerName = "SecondarySearchField_Manufacturer_Name";
        public const string FdSecondarySearchFieldTypeofServiceName = "SecondarySearchField_Type_of_Service_Name";
        public const string FdSecondarySearchFieldReportCategory = "SecondarySearchField_Report_Category";
    }

    /// <summary>
    /// Each Fn method reads one SchemaDef constant and, when includeTableName is true, prefixes it
    /// with the view name and a dot. There is one Fn method per Fd constant, 32 in the same order,
    /// plus TableOrViewName.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// An instance method that returns the constant, so code holding a SchemaName object can
        /// get the view name through it.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// With the default false the bare name comes back, so FnGUID() gives GUID, while
        /// FnGUID(true) gives GlobalSearchBillableCost.GUID. No quoting or brackets are added.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdGUID;
            // The only branch builds the qualified name by plain concatenation with a single dot.
            // Both parts are constants, so the result is never null.
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        /// <summary>
        /// Same pattern as FnGUID: with true it returns GlobalSearchBillableCost.SolrCategory.
        /// </summary>
        public string FnSolrCategory(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSolrCategory;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnEquipmentServiceTypeGUID(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdEquipmentServiceTypeGUID;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        /// <summary>
        /// The Vendor, ServiceProvider, Manufacturer, TypeOfService and ReportCategory key methods
        /// name columns whose DTOBasic properties are nullable Guids.
        /// </summary>
        public string FnVendorGUID(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdVendorGUID;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnServiceProviderGUID(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdServiceProviderGUID;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnManufacturerGUID(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdManufacturerGUID;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnTypeOfServiceGUID(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdTypeOfServiceGUID;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnReportCategoryGUID(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdReportCategoryGUID;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        /// <summary>
        /// The qualified form is GlobalSearchBillableCost.PrimarySearchField_Equipment_Name, with
        /// the underscores coming from the column string, not from the method name.
        /// </summary>
        public string FnPrimarySearchFieldEquipmentName(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdPrimarySearchFieldEquipmentName;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldVendorEquipmentName(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldVendorEquipmentName;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldPartName(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldPartName;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldPartNumber(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldPartNumber;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldDescription(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldDescription;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldAbbreviation(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldAbbreviation;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        /// <summary>
        /// Returns only the column name; the column's decimal type is declared on
        /// DTOBasic.SecondarySearchFieldOneTimeCost, not here.
        /// </summary>
        public string FnSecondarySearchFieldOneTimeCost(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldOneTimeCost;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldRecurringCost(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldRecurringCost;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldZeroCostBillingPolicy(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldZeroCostBillingPolicy;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldMediumSafetyStockLevel(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldMediumSafetyStockLevel;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldLowSafetyStockLevel(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldLowSafetyStockLevel;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldCategory(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldCategory;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldNotes(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldNotes;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        /// <summary>
        /// FnSecondarySearchFieldESMisc1 to 5 differ only in the constant they read. For example,
        /// ESMisc3 with true gives GlobalSearchBillableCost.SecondarySearchField_ES_Misc_3.
        /// </summary>
        public string FnSecondarySearchFieldESMisc1(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldESMisc1;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldESMisc2(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldESMisc2;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldESMisc3(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldESMisc3;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldESMisc4(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldESMisc4;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldESMisc5(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldESMisc5;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldEquipmentOrServiceType(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldEquipmentOrServiceType;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldVendorName(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldVendorName;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        /// <summary>
        /// Returns SecondarySearchField_ServiceProvider_Name. Unlike Vendor_Name and
        /// Manufacturer_Name, the words Service and Provider are joined here, so take the string
        /// from this method rather than composing it.
        /// </summary>
        public string FnSecondarySearchFieldServiceProviderName(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldServiceProviderName;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        public string FnSecondarySearchFieldManufacturerName(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldManufacturerName;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        /// <summary>
        /// The method name spells Typeof with a lowercase o, matching the lowercase of in the
        /// column string.
        /// </summary>
        public string FnSecondarySearchFieldTypeofServiceName(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldTypeofServiceName;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
        /// <summary>
        /// The last method. Its constant names the Report_Category text column, which is a
        /// different column from the one FnReportCategoryGUID returns.
        /// </summary>
        public string FnSecondarySearchFieldReportCategory(bool includeTableName = false)
        {
            var schemaFieldName = SchemaDef.FdSecondarySearchFieldReportCategory;
            if (includeTableName)
            {
                schemaFieldName = SchemaDef.TableOrViewName + "." + schemaFieldName;
            }
            return schemaFieldName;
        }
    }
}

namespace Unique.DTO.View.GlobalSearchBillableCost
{
    /// <summary>
    /// Serializable allows the row to be serialized by the runtime's formatters. TableOrView and
    /// TableNameAttribute each repeat GlobalSearchBillableCost and must stay equal to
    /// SchemaDef.TableOrViewName. ExplicitColumns, as in NPoco, maps only properties that carry a
    /// Column attribute, so a new property without one is left out.
    /// </summary>
    [Serializable()]
    [TableOrView("GlobalSearchBillableCost")]
	[Unique.Lib.NPoco.TableNameAttribute("GlobalSearchBillableCost")]
    [Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
        /// <summary>
        /// Each property carries two attributes naming the same column, one from
        /// Unique.Utilities.DTO.Reflection and one from Unique.Lib.NPoco. Both strings must match
        /// the SchemaDef constant exactly.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        /// <summary>
        /// A string reference, so it can be null as well as empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SolrCategory")]
        [Unique.Lib.NPoco.Column("SolrCategory")]
        public string SolrCategory { get; set; }
        /// <summary>
        /// A plain Guid, so unlike the nullable keys below it cannot hold null on this object.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("EquipmentServiceTypeGUID")]
        [Unique.Lib.NPoco.Column("EquipmentServiceTypeGUID")]
        public System.Guid EquipmentServiceTypeGUID { get; set; }
        /// <summary>
        /// Nullable&lt;Guid&gt;, so a row without a vendor link can leave VendorGUID null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorGUID")]
        [Unique.Lib.NPoco.Column("VendorGUID")]
        public Nullable<System.Guid> VendorGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ServiceProviderGUID")]
        [Unique.Lib.NPoco.Column("ServiceProviderGUID")]
        public Nullable<System.Guid> ServiceProviderGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ManufacturerGUID")]
        [Unique.Lib.NPoco.Column("ManufacturerGUID")]
        public Nullable<System.Guid> ManufacturerGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("TypeOfServiceGUID")]
        [Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
        public Nullable<System.Guid> TypeOfServiceGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ReportCategoryGUID")]
        [Unique.Lib.NPoco.Column("ReportCategoryGUID")]
        public Nullable<System.Guid> ReportCategoryGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PrimarySearchField_Equipment_Name")]
        [Unique.Lib.NPoco.Column("PrimarySearchField_Equipment_Name")]
        public string PrimarySearchFieldEquipmentName { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Vendor_Equipment_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Vendor_Equipment_Name")]
        public string SecondarySearchFieldVendorEquipmentName { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Part_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Part_Name")]
        public string SecondarySearchFieldPartName { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Part_Number")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Part_Number")]
        public string SecondarySearchFieldPartNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Description")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Description")]
        public string SecondarySearchFieldDescription { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Abbreviation")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Abbreviation")]
        public string SecondarySearchFieldAbbreviation { get; set; }
        /// <summary>
        /// Costs are Nullable&lt;decimal&gt;, so a missing cost can be told apart from a cost of 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_One_Time_Cost")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_One_Time_Cost")]
        public Nullable<decimal> SecondarySearchFieldOneTimeCost { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Recurring_Cost")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Recurring_Cost")]
        public Nullable<decimal> SecondarySearchFieldRecurringCost { get; set; }
        /// <summary>
        /// The zero-cost billing policy sits between the numeric columns but is held as a string.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Zero_Cost_Billing_Policy")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Zero_Cost_Billing_Policy")]
        public string SecondarySearchFieldZeroCostBillingPolicy { get; set; }
        /// <summary>
        /// Both safety stock levels are Nullable&lt;decimal&gt; like the costs, so fractional and
        /// missing values can both be held.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Medium_Safety_Stock_Level")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Medium_Safety_Stock_Level")]
        public Nullable<decimal> SecondarySearchFieldMediumSafetyStockLevel { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Low_Safety_Stock_Level")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Low_Safety_Stock_Level")]
        public Nullable<decimal> SecondarySearchFieldLowSafetyStockLevel { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Category")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Category")]
        public string SecondarySearchFieldCategory { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Notes")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Notes")]
        public string SecondarySearchFieldNotes { get; set; }
        /// <summary>
        /// The five ES_Misc properties are free-text strings that differ only in their trailing
        /// digit.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_ES_Misc_1")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_ES_Misc_1")]
        public string SecondarySearchFieldESMisc1 { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_ES_Misc_2")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_ES_Misc_2")]
        public string SecondarySearchFieldESMisc2 { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_ES_Misc_3")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_ES_Misc_3")]
        public string SecondarySearchFieldESMisc3 { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_ES_Misc_4")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_ES_Misc_4")]
        public string SecondarySearchFieldESMisc4 { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_ES_Misc_5")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_ES_Misc_5")]
        public string SecondarySearchFieldESMisc5 { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Equipment_Or_Service_Type")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Equipment_Or_Service_Type")]
        public string SecondarySearchFieldEquipmentOrServiceType { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Vendor_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Vendor_Name")]
        public string SecondarySearchFieldVendorName { get; set; }
        /// <summary>
        /// ServiceProviderName maps to SecondarySearchField_ServiceProvider_Name, whose spelling
        /// breaks the underscore pattern of its neighbours.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_ServiceProvider_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_ServiceProvider_Name")]
        public string SecondarySearchFieldServiceProviderName { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Manufacturer_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Manufacturer_Name")]
        public string SecondarySearchFieldManufacturerName { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Type_of_Service_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Type_of_Service_Name")]
        public string SecondarySearchFieldTypeofServiceName { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Report_Category")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Report_Category")]
        public string SecondarySearchFieldReportCategory { get; set; }
        
		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property here is a value type, a nullable
		/// value type or an immutable string, so setting a property on the copy leaves the original
		/// unchanged.
		/// </summary>
		public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
	}
}

namespace Unique.DTO.View.GlobalSearchBillableCost
{
	/// <summary>
	/// Adds no members of its own: all query behaviour comes from CommonQuery, with DTOBasic as the
	/// row type for this view.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
    }
}
