/*
 * Maps a table of three columns: a GUID key, a SwitchGUID Guid and one text column. SchemaDef and
 * SchemaName carry the names, and DTOBasic carries a row with its mapping attributes. Copy
 * duplicates a row, and Compare.IsMatch tests two rows for equal values. GetHelper builds the
 * shared query helper for this table.
 */
using System;
using System.Linq.Expressions;

using Unique.Lib.NPoco;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.CiscoServicesProvisioning
{
    /// <summary>
    /// The text column is named with underscores, "Services_Provisioning", while its property is
    /// ServicesProvisioning.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName                 = "CiscoServicesProvisioning";
        public const string FdGUID                        = "GUID";
        public const string FdSwitchGUID                  = "SwitchGUID";
        public const string FdServicesProvisioning        = "Services_Provisioning";
    }

    /// <summary>
    /// With true, each method prefixes the table name; for example, FnServicesProvisioning(true)
    /// yields "CiscoServicesProvisioning.Services_Provisioning".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "CiscoServicesProvisioning"; }
        public string FnGUID(bool includeTableName = false)
        {
            string retVal = "GUID";
            if (includeTableName) { retVal = "CiscoServicesProvisioning" + "." + retVal; }
            return retVal;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string retVal = "SwitchGUID";
            if (includeTableName) { retVal = "CiscoServicesProvisioning" + "." + retVal; }
            return retVal;
        }
        public string FnServicesProvisioning(bool includeTableName = false)
        {
            string retVal = "Services_Provisioning";
            if (includeTableName) { retVal = "CiscoServicesProvisioning" + "." + retVal; }
            return retVal;
        }
    }

    [Serializable]
    [TableOrView("CiscoServicesProvisioning")]
    [TableName("CiscoServicesProvisioning")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField // common base attribute is ColumnAttributes, others are NPoco specific attributes
    {
		
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }
		
		/// <summary>
		/// Only the attribute string ties this property to the underscored column name.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Services_Provisioning")]
		[Unique.Lib.NPoco.Column("Services_Provisioning")]
		public System.String ServicesProvisioning { get; set; }
		
        /// <summary>
        /// Safe to edit independently, since the fields are Guid values and an immutable string.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        /// <summary>
        /// Compares the key, SwitchGUID and the text column in that order. The text comparison is
        /// case-sensitive and treats null and "" as different.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.SwitchGUID != second.SwitchGUID) { return false; }
            if (first.ServicesProvisioning != second.ServicesProvisioning) { return false; }
            return true;
        }
    }
    
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// A new helper each call, typed with DTOBasic and SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() { return new InstanceTableQuery<DTOBasic, SchemaName>(); }
        
    }
}
