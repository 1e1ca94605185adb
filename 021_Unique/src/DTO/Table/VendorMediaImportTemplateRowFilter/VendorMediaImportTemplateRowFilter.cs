/*
 * Maps rows of the VendorMediaImportTemplateRowFilter table to DTOBasic objects. The seven column
 * names can be reached three ways: as SchemaDef constants, as SchemaName methods that can prefix
 * the table name, or as the attributes on each property. DTOBasic keeps one row in private fields
 * behind plain properties, with GUID as the key for both attribute families. Copy duplicates a
 * row, and Compare.IsMatch tests two rows field by field. Query.GetHelper pairs DTOBasic with
 * SchemaName in a new InstanceTableQuery, so query column names come from the same strings the
 * attributes carry.
 */
using System;


using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.UtilityBase;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.VendorMediaImportTemplateRowFilter
{
    /// <summary>
    /// SchemaDef
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// These are compile-time constants, so their values are inlined into the code that reads
        /// them, and changing one means rebuilding those callers. Each value must equal the Column
        /// attribute on the matching DTOBasic property and the string returned by the matching
        /// SchemaName method.
        /// </summary>
        public const string TableOrViewName = "VendorMediaImportTemplateRowFilter";
        public const string FdGUID = "GUID";
        public const string FdVendorMediaImportTemplateColumnGUID = "VendorMediaImportTemplateColumnGUID";
        public const string FdSearchType = "Search_Type";
        public const string FdValue = "Value";
        public const string FdEndValue = "End_Value";
        public const string FdExcludeMatches = "Exclude_Matches";
        public const string FdOrderOfExecution = "Order_Of_Execution";
    }
    /// <summary>
    /// SchemaName
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// SchemaName is an instance class so that Query.GetHelper can pass it as a type argument
        /// of InstanceTableQuery. Its methods return the same strings as SchemaDef.
        /// </summary>
        public string TableOrViewName()
        {
            return "VendorMediaImportTemplateRowFilter";
        }
        /// <summary>
        /// Each Fn method returns the bare column name by default. With includeTableName true it
        /// puts the table name and a dot in front, so FnGUID(true) gives
        /// "VendorMediaImportTemplateRowFilter.GUID". No brackets or quotes are added.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string colName = "GUID";
            if (includeTableName) { colName = "VendorMediaImportTemplateRowFilter." + colName; }
            return colName;
        }
        public string FnVendorMediaImportTemplateColumnGUID(bool includeTableName = false)
        {
            string colName = "VendorMediaImportTemplateColumnGUID";
            if (includeTableName) { colName = "VendorMediaImportTemplateRowFilter." + colName; }
            return colName;
        }
        public string FnSearchType(bool includeTableName = false)
        {
            string colName = "Search_Type";
            if (includeTableName) { colName = "VendorMediaImportTemplateRowFilter." + colName; }
            return colName;
        }
        public string FnValue(bool includeTableName = false)
        {
            string colName = "Value";
            if (includeTableName) { colName = "VendorMediaImportTemplateRowFilter." + colName; }
            return colName;
        }
        public string FnEndValue(bool includeTableName = false)
        {
            string colName = "End_Value";
            if (includeTableName) { colName = "VendorMediaImportTemplateRowFilter." + colName; }
            return colName;
        }
        public string FnExcludeMatches(bool includeTableName = false)
        {
            string colName = "Exclude_Matches";
            if (includeTableName) { colName = "VendorMediaImportTemplateRowFilter." + colName; }
            return colName;
        }
        public string FnOrderOfExecution(bool includeTableName = false)
        {
            string colName = "Order_Of_Execution";
            if (includeTableName) { colName = "VendorMediaImportTemplateRowFilter." + colName; }
            return colName;
        }
    }
        
    /// <summary>
    /// Vendor Media Import Template Row Filter
    /// </summary>
    [Serializable]

    [TableOrView("VendorMediaImportTemplateRowFilter")]
    [TableName("VendorMediaImportTemplateRowFilter")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

		#region Holding Variables


        // Normally DB readable/writable fields
        private Guid fnGUID = default(Guid);
        private Guid fnVendorMediaImportTemplateColumnGUID = default(Guid);
        /// <summary>
        /// A byte holds only 0 to 255. This class gives no meaning to any particular value.
        /// </summary>
        private byte fnSearchType = default(byte);
        private string fnValue = default(string);
        private string fnEndValue = default(string);
        private bool fnExcludeMatches = default(bool);
        /// <summary>
        /// Nullable, so a filter row can hold no order at all. When set, the value ranges from
        /// -32768 to 32767.
        /// </summary>
        private short? fnOrderOfExecution = default(short?);
        #endregion
        #region Db Preloaded Data Override



			
		#endregion
		#region Properties
        // Normally DB readable/writable fields
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get { return this.fnGUID; } set {this.fnGUID = value; }}
        /// <summary>
        /// Each property names its column twice, once in the reflection attribute and once in the
        /// NPoco attribute. Renaming a column means editing both attributes as well as SchemaDef
        /// and SchemaName, because nothing in this file checks that they agree.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportTemplateColumnGUID")]
        [Unique.Lib.NPoco.Column("VendorMediaImportTemplateColumnGUID")]
        public Guid VendorMediaImportTemplateColumnGUID { get { return this.fnVendorMediaImportTemplateColumnGUID; } set {this.fnVendorMediaImportTemplateColumnGUID = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Search_Type")]
        [Unique.Lib.NPoco.Column("Search_Type")]
        public byte SearchType { get { return this.fnSearchType; } set {this.fnSearchType = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Value")]
        [Unique.Lib.NPoco.Column("Value")]
        public string Value { get { return this.fnValue; } set {this.fnValue = value; }}
        [Unique.Utilities.DTO.Reflection.Column("End_Value")]
        [Unique.Lib.NPoco.Column("End_Value")]
        public string EndValue { get { return this.fnEndValue; } set {this.fnEndValue = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Exclude_Matches")]
        [Unique.Lib.NPoco.Column("Exclude_Matches")]
        public bool ExcludeMatches { get { return this.fnExcludeMatches; } set {this.fnExcludeMatches = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Order_Of_Execution")]
        [Unique.Lib.NPoco.Column("Order_Of_Execution")]
        public short? OrderOfExecution { get { return this.fnOrderOfExecution; } set {this.fnOrderOfExecution = value; }}
        #endregion




        #region Improved Compare/Copy
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Value and nullable fields are duplicated, and
        /// string fields point to the same immutable strings, so setting a property on the copy
        /// leaves the source unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
        #endregion
    }

    public class Compare
    {
        /// <summary>
        /// Stops at the first field that differs, checking in declaration order, and returns true
        /// only if all seven agree. Both arguments must be non-null, because the first comparison
        /// reads a property of each. Strings compare by ordinal value, so "a" and "A" differ and
        /// null differs from "". For OrderOfExecution, null equals only null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.VendorMediaImportTemplateColumnGUID != second.VendorMediaImportTemplateColumnGUID) { return false; }
            if (first.SearchType != second.SearchType) { return false; }
            if (first.Value != second.Value) { return false; }
            if (first.EndValue != second.EndValue) { return false; }
            if (first.ExcludeMatches != second.ExcludeMatches) { return false; }
            if (first.OrderOfExecution != second.OrderOfExecution) { return false; }
            return true;
        }
    }

    /// <summary>
    /// GetHelper builds a new InstanceTableQuery on every call, so helpers from separate calls
    /// share no state created here.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
