/*
 * Maps a five-column table keyed by GUID. SchemaDef holds the names as constants, and SchemaName
 * returns them, optionally prefixed with the table name. DTOBasic carries one row, Copy duplicates
 * it, and Compare.IsMatch checks two rows column by column. Query and GetHelper connect the row
 * type to the shared table-query classes.
 */
using System;
using System.Linq.Expressions;

using Unique.Lib.NPoco;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.CiscoRoutePartition
{
    /// <summary>
    /// Constants for the table and its five columns. Their strings must equal those in SchemaName
    /// and in DTOBasic's attributes.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName                 = "CiscoRoutePartition";
        public const string FdGUID                        = "GUID";
        public const string FdSwitchGUID                  = "SwitchGUID";
        public const string FdCucmGuidString              = "CucmGuidString";
        public const string FdName                        = "Name";
        public const string FdDescription                 = "Description";
    }

    /// <summary>
    /// Each Fn method returns the bare column name by default. With true, it returns a qualified
    /// name; for example, FnName(true) yields "CiscoRoutePartition.Name".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "CiscoRoutePartition"; }
        public string FnGUID(bool includeTableName = false)
        {
            string retVal = "GUID";
            if (includeTableName) { retVal = "CiscoRoutePartition" + "." + retVal; }
            return retVal;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string retVal = "SwitchGUID";
            if (includeTableName) { retVal = "CiscoRoutePartition" + "." + retVal; }
            return retVal;
        }
        public string FnCucmGuidString(bool includeTableName = false)
        {
            string retVal = "CucmGuidString";
            if (includeTableName) { retVal = "CiscoRoutePartition" + "." + retVal; }
            return retVal;
        }
        public string FnName(bool includeTableName = false)
        {
            string retVal = "Name";
            if (includeTableName) { retVal = "CiscoRoutePartition" + "." + retVal; }
            return retVal;
        }
        public string FnDescription(bool includeTableName = false)
        {
            string retVal = "Description";
            if (includeTableName) { retVal = "CiscoRoutePartition" + "." + retVal; }
            return retVal;
        }
    }

    /// <summary>
    /// One row, with GUID as the primary key. Both Column attributes on a property name the same
    /// column.
    /// </summary>
    [Serializable]
    [TableOrView("CiscoRoutePartition")]
    [TableName("CiscoRoutePartition")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField // common base attribute is ColumnAttributes, others are NPoco specific attributes
    {
		
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		
		/// <summary>
		/// A non-nullable Guid, so it reads Guid.Empty until it is assigned.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }
		
		/// <summary>
		/// Stored as a String column, not a Guid, so its text is kept exactly as given and compared
		/// as text in IsMatch.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("CucmGuidString")]
		[Unique.Lib.NPoco.Column("CucmGuidString")]
		public System.String CucmGuidString { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Name")]
		[Unique.Lib.NPoco.Column("Name")]
		public System.String Name { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Description")]
		[Unique.Lib.NPoco.Column("Description")]
		public System.String Description { get; set; }
		
        /// <summary>
        /// A shallow copy, but every field is a Guid or an immutable string, so the copy can be
        /// changed on its own.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first of the five columns that differs. Both rows must be non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.SwitchGUID != second.SwitchGUID) { return false; }
            // Ordinal and case-sensitive, and a null string differs from an empty one.
            if (first.CucmGuidString != second.CucmGuidString) { return false; }
            if (first.Name != second.Name) { return false; }
            if (first.Description != second.Description) { return false; }
            return true;
        }
    }
    
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper on each call, typed with this file's DTOBasic and SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() { return new InstanceTableQuery<DTOBasic, SchemaName>(); }
        
    }
}
