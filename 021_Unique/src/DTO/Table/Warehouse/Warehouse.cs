/*
 * Maps rows of the Warehouse table, keyed by GUID, to DTOBasic objects. Besides the key, every
 * column is a string: a name, contact details, a four-line postal address with city, state, zip
 * and country, five general-purpose Misc columns, and notes. Column names exist as SchemaDef
 * constants, as SchemaName methods that can prefix "Warehouse.", and in the two attribute families
 * on each property, and all of these must agree. Copy duplicates a row, Compare.IsMatch checks all
 * twenty fields in declaration order, and Query.GetHelper returns a new InstanceTableQuery typed
 * on DTOBasic and SchemaName.
 */
using System;


using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.UtilityBase;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.Warehouse
{
    /// <summary>
    /// SchemaDef
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// TableOrViewName and the twenty Fd constants are compile-time constants, inlined into the
        /// code that reads them. Renaming a column means changing the constant, the SchemaName
        /// method and both Column attributes together, then rebuilding the callers.
        /// </summary>
        public const string TableOrViewName = "Warehouse";
        public const string FdGUID = "GUID";
        /// <summary>
        /// Column names use underscores where the C# names drop them. For example, FdWarehouseName
        /// holds "Warehouse_Name" for the property WarehouseName.
        /// </summary>
        public const string FdWarehouseName = "Warehouse_Name";
        public const string FdContactName = "Contact_Name";
        public const string FdContactNumber = "Contact_Number";
        public const string FdEmailAddress = "Email_Address";
        public const string FdWebSiteAddress = "Web_Site_Address";
        /// <summary>
        /// In the four numbered address columns the digit gets its own underscore, so AddressLine1
        /// maps to "Address_Line_1", not "Address_Line1".
        /// </summary>
        public const string FdAddressLine1 = "Address_Line_1";
        public const string FdAddressLine2 = "Address_Line_2";
        public const string FdAddressLine3 = "Address_Line_3";
        public const string FdAddressLine4 = "Address_Line_4";
        public const string FdCity = "City";
        public const string FdState = "State";
        public const string FdZipCode = "Zip_Code";
        public const string FdCountry = "Country";
        /// <summary>
        /// The five Misc columns are independent strings. This class gives none of them a fixed
        /// meaning.
        /// </summary>
        public const string FdWarehouseMisc1 = "Warehouse_Misc_1";
        public const string FdWarehouseMisc2 = "Warehouse_Misc_2";
        public const string FdWarehouseMisc3 = "Warehouse_Misc_3";
        public const string FdWarehouseMisc4 = "Warehouse_Misc_4";
        public const string FdWarehouseMisc5 = "Warehouse_Misc_5";
        /// <summary>
        /// Notes is the last of the twenty column constants. SchemaName and DTOBasic list the same
        /// twenty names in the same order.
        /// </summary>
        public const string FdNotes = "Notes";
    }
    /// <summary>
    /// SchemaName
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare table name. The Fn methods below put it in front of a column name when
        /// asked, and add no brackets or quotes.
        /// </summary>
        public string TableOrViewName()
        {
            return "Warehouse";
        }
        /// <summary>
        /// FnGUID() returns "GUID" and FnGUID(true) returns "Warehouse.GUID". The qualified form
        /// lets a query that joins Warehouse to another table with a GUID column say which GUID it
        /// means.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string colName = "GUID";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        /// <summary>
        /// Each method keeps its own copy of the "Warehouse." prefix rather than calling
        /// TableOrViewName, so renaming the table means editing every method.
        /// </summary>
        public string FnWarehouseName(bool includeTableName = false)
        {
            string colName = "Warehouse_Name";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        public string FnContactName(bool includeTableName = false)
        {
            string colName = "Contact_Name";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        public string FnContactNumber(bool includeTableName = false)
        {
            string colName = "Contact_Number";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        public string FnEmailAddress(bool includeTableName = false)
        {
            string colName = "Email_Address";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        public string FnWebSiteAddress(bool includeTableName = false)
        {
            string colName = "Web_Site_Address";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        /// <summary>
        /// FnAddressLine1(true) gives "Warehouse.Address_Line_1". The other three address-line
        /// methods differ only in the digit.
        /// </summary>
        public string FnAddressLine1(bool includeTableName = false)
        {
            string colName = "Address_Line_1";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        public string FnAddressLine2(bool includeTableName = false)
        {
            string colName = "Address_Line_2";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        public string FnAddressLine3(bool includeTableName = false)
        {
            string colName = "Address_Line_3";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        public string FnAddressLine4(bool includeTableName = false)
        {
            string colName = "Address_Line_4";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        /// <summary>
        /// City, State, Zip_Code and Country are separate text columns. This class does not
        /// validate or format any of them.
        /// </summary>
        public string FnCity(bool includeTableName = false)
        {
            string colName = "City";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        public string FnState(bool includeTableName = false)
        {
            string colName = "State";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        public string FnZipCode(bool includeTableName = false)
        {
            string colName = "Zip_Code";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        public string FnCountry(bool includeTableName = false)
        {
            string colName = "Country";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        /// <summary>
        /// FnWarehouseMisc1(true) gives "Warehouse.Warehouse_Misc_1". Because the column name
        /// already starts with "Warehouse", the qualified form repeats it.
        /// </summary>
        public string FnWarehouseMisc1(bool includeTableName = false)
        {
            string colName = "Warehouse_Misc_1";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        public string FnWarehouseMisc2(bool includeTableName = false)
        {
            string colName = "Warehouse_Misc_2";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        public string FnWarehouseMisc3(bool includeTableName = false)
        {
            string colName = "Warehouse_Misc_3";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        public string FnWarehouseMisc4(bool includeTableName = false)
        {
            string colName = "Warehouse_Misc_4";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        public string FnWarehouseMisc5(bool includeTableName = false)
        {
            string colName = "Warehouse_Misc_5";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
        /// <summary>
        /// The methods return hand-written literals and are not derived from DTOBasic. A column
        /// added to the table needs a new method here, alongside its SchemaDef constant and
        /// attributes.
        /// </summary>
        public string FnNotes(bool includeTableName = false)
        {
            string colName = "Notes";
            if (includeTableName) { colName = "Warehouse." + colName; }
            return colName;
        }
    }
        
    /// <summary>
    /// Warehouse Information
    /// </summary>
    [Serializable]

    [TableOrView("Warehouse")]
    [TableName("Warehouse")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

		#region Holding Variables


        // Normally DB readable/writable fields
        private Guid fnGUID = default(Guid);
        /// <summary>
        /// Every field after the key starts as null. A new DTOBasic has no name, contact or address
        /// until those are set or a row is read into it.
        /// </summary>
        private string fnWarehouseName = default(string);
        private string fnContactName = default(string);
        private string fnContactNumber = default(string);
        private string fnEmailAddress = default(string);
        private string fnWebSiteAddress = default(string);
        /// <summary>
        /// The four address lines are independent nullable strings. Any of them can be null on its
        /// own, and nothing here moves later lines up to fill a gap.
        /// </summary>
        private string fnAddressLine1 = default(string);
        private string fnAddressLine2 = default(string);
        private string fnAddressLine3 = default(string);
        private string fnAddressLine4 = default(string);
        private string fnCity = default(string);
        private string fnState = default(string);
        private string fnZipCode = default(string);
        private string fnCountry = default(string);
        /// <summary>
        /// The Misc fields are plain string holders. No property on this class reads or changes
        /// them beyond the usual get and set.
        /// </summary>
        private string fnWarehouseMisc1 = default(string);
        private string fnWarehouseMisc2 = default(string);
        private string fnWarehouseMisc3 = default(string);
        private string fnWarehouseMisc4 = default(string);
        private string fnWarehouseMisc5 = default(string);
        /// <summary>
        /// Notes is a single string. This class sets no limit on its length or content.
        /// </summary>
        private string fnNotes = default(string);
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
        /// From here on, each property names its column twice: once in the reflection attribute and
        /// once in the NPoco attribute. A typo in either one maps the property to a different
        /// column name than the other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Warehouse_Name")]
        [Unique.Lib.NPoco.Column("Warehouse_Name")]
        public string WarehouseName { get { return this.fnWarehouseName; } set {this.fnWarehouseName = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Contact_Name")]
        [Unique.Lib.NPoco.Column("Contact_Name")]
        public string ContactName { get { return this.fnContactName; } set {this.fnContactName = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Contact_Number")]
        [Unique.Lib.NPoco.Column("Contact_Number")]
        public string ContactNumber { get { return this.fnContactNumber; } set {this.fnContactNumber = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Email_Address")]
        [Unique.Lib.NPoco.Column("Email_Address")]
        public string EmailAddress { get { return this.fnEmailAddress; } set {this.fnEmailAddress = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Web_Site_Address")]
        [Unique.Lib.NPoco.Column("Web_Site_Address")]
        public string WebSiteAddress { get { return this.fnWebSiteAddress; } set {this.fnWebSiteAddress = value; }}
        /// <summary>
        /// The AddressLine properties follow the field order above. Compare.IsMatch checks them in
        /// that same order.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Address_Line_1")]
        [Unique.Lib.NPoco.Column("Address_Line_1")]
        public string AddressLine1 { get { return this.fnAddressLine1; } set {this.fnAddressLine1 = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Address_Line_2")]
        [Unique.Lib.NPoco.Column("Address_Line_2")]
        public string AddressLine2 { get { return this.fnAddressLine2; } set {this.fnAddressLine2 = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Address_Line_3")]
        [Unique.Lib.NPoco.Column("Address_Line_3")]
        public string AddressLine3 { get { return this.fnAddressLine3; } set {this.fnAddressLine3 = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Address_Line_4")]
        [Unique.Lib.NPoco.Column("Address_Line_4")]
        public string AddressLine4 { get { return this.fnAddressLine4; } set {this.fnAddressLine4 = value; }}
        [Unique.Utilities.DTO.Reflection.Column("City")]
        [Unique.Lib.NPoco.Column("City")]
        public string City { get { return this.fnCity; } set {this.fnCity = value; }}
        [Unique.Utilities.DTO.Reflection.Column("State")]
        [Unique.Lib.NPoco.Column("State")]
        public string State { get { return this.fnState; } set {this.fnState = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Zip_Code")]
        [Unique.Lib.NPoco.Column("Zip_Code")]
        public string ZipCode { get { return this.fnZipCode; } set {this.fnZipCode = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Country")]
        [Unique.Lib.NPoco.Column("Country")]
        public string Country { get { return this.fnCountry; } set {this.fnCountry = value; }}
        /// <summary>
        /// WarehouseMisc1 to WarehouseMisc5 map one-to-one onto Warehouse_Misc_1 to
        /// Warehouse_Misc_5, with no shared storage between them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Warehouse_Misc_1")]
        [Unique.Lib.NPoco.Column("Warehouse_Misc_1")]
        public string WarehouseMisc1 { get { return this.fnWarehouseMisc1; } set {this.fnWarehouseMisc1 = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Warehouse_Misc_2")]
        [Unique.Lib.NPoco.Column("Warehouse_Misc_2")]
        public string WarehouseMisc2 { get { return this.fnWarehouseMisc2; } set {this.fnWarehouseMisc2 = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Warehouse_Misc_3")]
        [Unique.Lib.NPoco.Column("Warehouse_Misc_3")]
        public string WarehouseMisc3 { get { return this.fnWarehouseMisc3; } set {this.fnWarehouseMisc3 = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Warehouse_Misc_4")]
        [Unique.Lib.NPoco.Column("Warehouse_Misc_4")]
        public string WarehouseMisc4 { get { return this.fnWarehouseMisc4; } set {this.fnWarehouseMisc4 = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Warehouse_Misc_5")]
        [Unique.Lib.NPoco.Column("Warehouse_Misc_5")]
        public string WarehouseMisc5 { get { return this.fnWarehouseMisc5; } set {this.fnWarehouseMisc5 = value; }}
        /// <summary>
        /// Notes is the last mapped property. A new column added after it also needs a line in
        /// Compare.IsMatch, or rows that differ only in that column will still match.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Notes")]
        [Unique.Lib.NPoco.Column("Notes")]
        public string Notes { get { return this.fnNotes; } set {this.fnNotes = value; }}
        #endregion




        #region Improved Compare/Copy
        /// <summary>
        /// MemberwiseClone gives a shallow copy. The Guid is duplicated and the nineteen string
        /// fields share immutable instances, so assigning a property on the copy leaves the source
        /// unchanged.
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
        /// Both arguments must be non-null, because the first line reads a property of each. Fields
        /// are checked in declaration order, and the method returns at the first difference.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            // String fields compare by ordinal value. "Main" and "main" differ, a trailing space
            // makes two names differ, and null differs from "".
            if (first.WarehouseName != second.WarehouseName) { return false; }
            if (first.ContactName != second.ContactName) { return false; }
            if (first.ContactNumber != second.ContactNumber) { return false; }
            if (first.EmailAddress != second.EmailAddress) { return false; }
            if (first.WebSiteAddress != second.WebSiteAddress) { return false; }
            // Address lines are compared position by position. The same text stored in
            // AddressLine1 on one row and AddressLine2 on the other counts as a difference.
            if (first.AddressLine1 != second.AddressLine1) { return false; }
            if (first.AddressLine2 != second.AddressLine2) { return false; }
            if (first.AddressLine3 != second.AddressLine3) { return false; }
            if (first.AddressLine4 != second.AddressLine4) { return false; }
            if (first.City != second.City) { return false; }
            if (first.State != second.State) { return false; }
            if (first.ZipCode != second.ZipCode) { return false; }
            if (first.Country != second.Country) { return false; }
            // Each Misc column is compared on its own. Swapping values between two Misc columns
            // makes the rows differ.
            if (first.WarehouseMisc1 != second.WarehouseMisc1) { return false; }
            if (first.WarehouseMisc2 != second.WarehouseMisc2) { return false; }
            if (first.WarehouseMisc3 != second.WarehouseMisc3) { return false; }
            if (first.WarehouseMisc4 != second.WarehouseMisc4) { return false; }
            if (first.WarehouseMisc5 != second.WarehouseMisc5) { return false; }
            if (first.Notes != second.Notes) { return false; }
            // Reached only when all twenty fields agree.
            return true;
        }
    }

    /// <summary>
    /// GetHelper creates a fresh InstanceTableQuery each time. No instance is cached in this class.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
