/*
 * Maps a three-column table: a GUID key, a non-nullable SwitchGUID and one text column. SchemaDef
 * and SchemaName give the names, DTOBasic holds a row, and Copy duplicates it. Compare.IsMatch
 * reports whether two rows agree on all three columns, and GetHelper yields the shared query
 * helper.
 */
using System;
using System.Linq.Expressions;

using Unique.Lib.NPoco;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.CiscoSingleButtonBarge
{
    /// <summary>
    /// The text column is "Single_Button_Barge", with underscores, while the property is
    /// SingleButtonBarge.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName                 = "CiscoSingleButtonBarge";
        public const string FdGUID                        = "GUID";
        public const string FdSwitchGUID                  = "SwitchGUID";
        public const string FdSingleButtonBarge           = "Single_Button_Barge";
    }

    /// <summary>
    /// For example, FnSingleButtonBarge(true) returns "CiscoSingleButtonBarge.Single_Button_Barge",
    /// and false returns only the column.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "CiscoSingleButtonBarge"; }
        public string FnGUID(bool includeTableName = false)
        {
            string retVal = "GUID";
            if (includeTableName) { retVal = "CiscoSingleButtonBarge" + "." + retVal; }
            return retVal;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string retVal = "SwitchGUID";
            if (includeTableName) { retVal = "CiscoSingleButtonBarge" + "." + retVal; }
            return retVal;
        }
        public string FnSingleButtonBarge(bool includeTableName = false)
        {
            string retVal = "Single_Button_Barge";
            if (includeTableName) { retVal = "CiscoSingleButtonBarge" + "." + retVal; }
            return retVal;
        }
    }

    [Serializable]
    [TableOrView("CiscoSingleButtonBarge")]
    [TableName("CiscoSingleButtonBarge")]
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
		/// The attribute strings, not the property name, carry the underscored column name.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Single_Button_Barge")]
		[Unique.Lib.NPoco.Column("Single_Button_Barge")]
		public System.String SingleButtonBarge { get; set; }
		
        /// <summary>
        /// The fields are Guid values and an immutable string, so the copy shares nothing mutable
        /// with the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        /// <summary>
        /// Stops at the first differing column. Text is compared ordinally and case-sensitively,
        /// and both arguments must be non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.SwitchGUID != second.SwitchGUID) { return false; }
            if (first.SingleButtonBarge != second.SingleButtonBarge) { return false; }
            return true;
        }
    }
    
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new helper on each call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() { return new InstanceTableQuery<DTOBasic, SchemaName>(); }
        
    }
}
