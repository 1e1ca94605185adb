/*
 * Maps rows of the Version table to DTOBasic objects, keyed by the Version_Number string.
 * SchemaDef and SchemaName give the three column names for queries, bare or prefixed with
 * "Version.". Unlike the GUID-keyed tables in this document, this DTOBasic does not implement
 * GUIDField. Copy, Compare.IsMatch and Query.GetHelper follow the same pattern as those tables.
 */
using System;


using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.UtilityBase;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.Version
{
    /// <summary>
    /// SchemaDef
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "Version";
        public const string FdVersionNumber = "Version_Number";
        public const string FdConversionDate = "Conversion_Date";
        public const string FdRequireSystemInit = "Require_System_Init";
    }
    /// <summary>
    /// SchemaName
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "Version";
        }
        /// <summary>
        /// FnVersionNumber() returns "Version_Number", and FnVersionNumber(true) returns
        /// "Version.Version_Number".
        /// </summary>
        public string FnVersionNumber(bool includeTableName = false)
        {
            string colName = "Version_Number";
            if (includeTableName) { colName = "Version." + colName; }
            return colName;
        }
        public string FnConversionDate(bool includeTableName = false)
        {
            string colName = "Conversion_Date";
            if (includeTableName) { colName = "Version." + colName; }
            return colName;
        }
        public string FnRequireSystemInit(bool includeTableName = false)
        {
            string colName = "Require_System_Init";
            if (includeTableName) { colName = "Version." + colName; }
            return colName;
        }
    }
        
    /// <summary>
    /// Version
    /// </summary>
    [Serializable]

    [TableOrView("Version")]
    [TableName("Version")]
    [Unique.Lib.NPoco.PrimaryKey("Version_Number")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {

		#region Holding Variables


        // Normally DB readable/writable fields
        private string fnVersionNumber = default(string);
        /// <summary>
        /// Not nullable, so a DTOBasic that was never filled holds DateTime.MinValue here rather
        /// than null.
        /// </summary>
        private DateTime fnConversionDate = default(DateTime);
        /// <summary>
        /// Has three states: true, false, or null when the column holds no value.
        /// </summary>
        private bool? fnRequireSystemInit = default(bool?);
        #endregion
        #region Db Preloaded Data Override



			
		#endregion
		#region Properties
        // Normally DB readable/writable fields
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column("Version_Number")]
        [Unique.Lib.NPoco.Column("Version_Number")]
        public string VersionNumber { get { return this.fnVersionNumber; } set {this.fnVersionNumber = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Conversion_Date")]
        [Unique.Lib.NPoco.Column("Conversion_Date")]
        public DateTime ConversionDate { get { return this.fnConversionDate; } set {this.fnConversionDate = value; }}
        [Unique.Utilities.DTO.Reflection.Column("Require_System_Init")]
        [Unique.Lib.NPoco.Column("Require_System_Init")]
        public bool? RequireSystemInit { get { return this.fnRequireSystemInit; } set {this.fnRequireSystemInit = value; }}
        #endregion




        #region Improved Compare/Copy
        /// <summary>
        /// A shallow copy. The key string is shared and the DateTime and bool? values are
        /// duplicated, so changing the copy's fields does not touch the source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
        #endregion
    }

    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Version numbers compare as ordinal strings, so "1.0" and "1.00" do not match. The
            // DateTime comparison looks only at ticks, so two dates with equal ticks but different
            // Kind still match.
            if (first.VersionNumber != second.VersionNumber) { return false; }
            if (first.ConversionDate != second.ConversionDate) { return false; }
            if (first.RequireSystemInit != second.RequireSystemInit) { return false; }
            return true;
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
