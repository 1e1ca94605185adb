/*
 * Maps the ExpansionModule table, holding a GUID key, an Expansion_Module text and a Switch_Type
 * byte, to a serializable DTO for NPoco. SchemaDef and SchemaName give the column names as
 * constants or as optionally "ExpansionModule."-qualified strings. DTOBasic carries one row,
 * Compare matches two rows and Query returns a typed helper.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ExpansionModule
{
	public class SchemaDef
	{

public const string TableOrViewName = "ExpansionModule";
public const string FdGUID = "GUID";
public const string FdExpansionModule = "Expansion_Module";
public const string FdSwitchType = "Switch_Type";
		public SchemaDef()
		{
		}
	}

	public class SchemaName
	{

public string TableOrViewName()
{
    return "ExpansionModule";
}
public string FnGUID(bool includeTableName = false)
{
    string fieldName = "GUID";
    if(includeTableName)
    {
        fieldName = "ExpansionModule." + fieldName;
    }
    return fieldName;
}
/// <summary>
/// The column, this method and the DTO property share the stem ExpansionModule with the table
/// itself. FnExpansionModule(true) gives "ExpansionModule.Expansion_Module".
/// </summary>
public string FnExpansionModule(bool includeTableName = false)
{
    string fieldName = "Expansion_Module";
    if(includeTableName)
    {
        fieldName = "ExpansionModule." + fieldName;
    }
    return fieldName;
}
public string FnSwitchType(bool includeTableName = false)
{
    string fieldName = "Switch_Type";
    if(includeTableName)
    {
        fieldName = "ExpansionModule." + fieldName;
    }
    return fieldName;
}
	}

	[Serializable]
	[TableOrView("ExpansionModule")]
	[NPoco.TableName("ExpansionModule")]
	[NPoco.PrimaryKey("GUID")]
	// If true, only [Column] tagged properties will be included in SQL 
	// otherwise, all public/gettable properties of the POCO are included.
	[NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{

	    [PrimaryKey]
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }	    
	        
		[Column("Expansion_Module")]
		[NPoco.Column("Expansion_Module")]
		public System.String ExpansionModule { get; set; }	    
	        
		/// <summary>
		/// Held as System.Byte, so only values 0 to 255 fit, and a new DTOBasic starts at 0.
		/// </summary>
		[Column("Switch_Type")]
		[NPoco.Column("Switch_Type")]
		public System.Byte SwitchType { get; set; }	    

		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            // The string comparison is by value and case-sensitive. SwitchType is then compared as
            // a plain number.
            if (first.ExpansionModule != second.ExpansionModule)
                return false;
            if (first.SwitchType != second.SwitchType)
                return false;
            return true;
        }
    }	    
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
