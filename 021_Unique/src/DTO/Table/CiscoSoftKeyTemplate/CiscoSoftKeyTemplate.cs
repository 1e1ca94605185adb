/*
 * Maps a three-column table: a GUID key, a non-nullable SwitchGUID and one text column. SchemaName
 * provides the column names, optionally table-qualified, and DTOBasic holds a row with its mapping
 * attributes. Copy duplicates a row, Compare.IsMatch checks two rows column by column, and
 * GetHelper returns a query helper typed with both.
 */
using System;
using System.Linq.Expressions;

using Unique.Lib.NPoco;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.CiscoSoftKeyTemplate
{
    /// <summary>
    /// Note the spellings: the table is "CiscoSoftKeyTemplate", but the column is
    /// "Softkey_Template". FnSoftkeyTemplate(true) returns "CiscoSoftKeyTemplate.Softkey_Template".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "CiscoSoftKeyTemplate"; }
        public string FnGUID(bool includeTableName = false)
        {
            string retVal = "GUID";
            if (includeTableName) { retVal = "CiscoSoftKeyTemplate" + "." + retVal; }
            return retVal;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string retVal = "SwitchGUID";
            if (includeTableName) { retVal = "CiscoSoftKeyTemplate" + "." + retVal; }
            return retVal;
        }
        public string FnSoftkeyTemplate(bool includeTableName = false)
        {
            string retVal = "Softkey_Template";
            if (includeTableName) { retVal = "CiscoSoftKeyTemplate" + "." + retVal; }
            return retVal;
        }
    }

    [Serializable]
    [TableOrView("CiscoSoftKeyTemplate")]
    [TableName("CiscoSoftKeyTemplate")]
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
		/// This attribute string must match FnSoftkeyTemplate's column name exactly, including the
		/// lowercase k.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Softkey_Template")]
		[Unique.Lib.NPoco.Column("Softkey_Template")]
		public System.String SoftkeyTemplate { get; set; }
		
        /// <summary>
        /// Because all the fields are value types or an immutable string, the copy can be changed
        /// without affecting the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        /// <summary>
        /// A false result means at least one of the three columns differs. Text is compared
        /// case-sensitively.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.SwitchGUID != second.SwitchGUID) { return false; }
            if (first.SoftkeyTemplate != second.SoftkeyTemplate) { return false; }
            return true;
        }
    }
    
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call returns a separate helper, typed with this file's DTOBasic and SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() { return new InstanceTableQuery<DTOBasic, SchemaName>(); }
        
    }
}
