/*
 * Maps a link table whose rows hold their own GUID key plus two other Guid columns. SchemaDef and
 * SchemaName spell out the three column names, and DTOBasic carries a row. Compare.IsMatch checks
 * a pair of rows, Copy duplicates one, and GetHelper builds the shared query helper for this
 * table.
 */
using System;
using System.Linq.Expressions;

using Unique.Lib.NPoco;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.CiscoRoutePartitionStandardButtonAssociation
{
    /// <summary>
    /// Constants for the table and its three columns, matching SchemaName and the DTOBasic
    /// attributes.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName                 = "CiscoRoutePartitionStandardButtonAssociation";
        public const string FdGUID                        = "GUID";
        public const string FdStandardButtonGuid          = "StandardButtonGuid";
        public const string FdCiscoRoutePartitionGuid     = "CiscoRoutePartitionGuid";
    }

    /// <summary>
    /// For example, FnStandardButtonGuid(true) returns
    /// "CiscoRoutePartitionStandardButtonAssociation.StandardButtonGuid", and the default false
    /// returns just "StandardButtonGuid".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "CiscoRoutePartitionStandardButtonAssociation"; }
        public string FnGUID(bool includeTableName = false)
        {
            string retVal = "GUID";
            if (includeTableName) { retVal = "CiscoRoutePartitionStandardButtonAssociation" + "." + retVal; }
            return retVal;
        }
        public string FnStandardButtonGuid(bool includeTableName = false)
        {
            string retVal = "StandardButtonGuid";
            if (includeTableName) { retVal = "CiscoRoutePartitionStandardButtonAssociation" + "." + retVal; }
            return retVal;
        }
        public string FnCiscoRoutePartitionGuid(bool includeTableName = false)
        {
            string retVal = "CiscoRoutePartitionGuid";
            if (includeTableName) { retVal = "CiscoRoutePartitionStandardButtonAssociation" + "." + retVal; }
            return retVal;
        }
    }

    /// <summary>
    /// All three columns are non-nullable Guid, so a new row has Guid.Empty in each until it is
    /// filled.
    /// </summary>
    [Serializable]
    [TableOrView("CiscoRoutePartitionStandardButtonAssociation")]
    [TableName("CiscoRoutePartitionStandardButtonAssociation")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField // common base attribute is ColumnAttributes, others are NPoco specific attributes
    {
		
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("StandardButtonGuid")]
		[Unique.Lib.NPoco.Column("StandardButtonGuid")]
		public System.Guid StandardButtonGuid { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("CiscoRoutePartitionGuid")]
		[Unique.Lib.NPoco.Column("CiscoRoutePartitionGuid")]
		public System.Guid CiscoRoutePartitionGuid { get; set; }
		
        /// <summary>
        /// Every field is a Guid value, so the copy is fully independent of the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        /// <summary>
        /// Includes the row's own GUID. Two rows that link the same pair of Guids under different
        /// GUID keys therefore do not match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.StandardButtonGuid != second.StandardButtonGuid) { return false; }
            if (first.CiscoRoutePartitionGuid != second.CiscoRoutePartitionGuid) { return false; }
            return true;
        }
    }
    
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper per call, typed with DTOBasic and this file's SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() { return new InstanceTableQuery<DTOBasic, SchemaName>(); }
        
    }
}
