/*
 * Describes the AccountStatusChangeType table in three forms that must agree. SchemaDef holds the
 * column names as constants. SchemaName returns the same names at run time, with an optional table
 * prefix. DTOBasic maps each column to a property through two parallel attribute sets. The string
 * "Status_Change_Type" appears in all three, so renaming the column means editing every copy.
 */
using System;
using System.Data.SqlClient;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.AccountStatusChangeType
{
    public class SchemaDef
    {
        #region Schema Definition

        public const string TableOrViewName = "AccountStatusChangeType";
        public const string FdGUID = "GUID";
		public const string FdStatusChangeType = "Status_Change_Type";


        #endregion
        
	}
    
    public class SchemaName
    {
        #region Schema Name

        public string TableOrViewName() 
		{
            return "AccountStatusChangeType";
        }
        
		/// <summary>
		/// With includeTableName true the result is "AccountStatusChangeType.GUID"; otherwise it is
		/// the bare column name.
		/// </summary>
		public string FnGUID(bool includeTableName = false) 
		{
            string name = "GUID";
            if (includeTableName) name = "AccountStatusChangeType." + name;
            return name;
        }
		public string FnStatusChangeType(bool includeTableName = false) 
		{
            string name = "Status_Change_Type";
            if (includeTableName) name = "AccountStatusChangeType." + name;
            return name;
        }
        #endregion

    }

    [Serializable]
	[TableOrViewAttribute("AccountStatusChangeType")]
	[TableName("AccountStatusChangeType")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Status_Change_Type")]
        [Unique.Lib.NPoco.Column("Status_Change_Type")]
        public String StatusChangeType { get; set; }

        /// <summary>
        /// Shallow copy; the properties are a Guid and a string, so setting a property on the copy
        /// leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }
}
