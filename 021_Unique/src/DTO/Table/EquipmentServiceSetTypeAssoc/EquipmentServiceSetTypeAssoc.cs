/*
 * Maps the Equipment_Service_Set_Type_Assoc table, whose rows each pair a SetTypeGUID with a
 * BillableCostGUID, to a serializable DTO for NPoco and the project's own attributes. SchemaDef
 * and SchemaName give the column names as constants or as optionally table-qualified strings.
 * DTOBasic carries one row and Compare tests two rows for equal values. Query hands out a helper
 * typed with DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.EquipmentServiceSetTypeAssoc
{
	public class SchemaDef
	{

public const string TableOrViewName = "Equipment_Service_Set_Type_Assoc";
public const string FdSetTypeGUID = "SetTypeGUID";
public const string FdBillableCostGUID = "BillableCostGUID";
		public SchemaDef()
		{
		}
	}

	public class SchemaName
	{

public string TableOrViewName()
{
    return "Equipment_Service_Set_Type_Assoc";
}
public string FnSetTypeGUID(bool includeTableName = false)
{
    string fieldName = "SetTypeGUID";
    if(includeTableName)
    {
        fieldName = "Equipment_Service_Set_Type_Assoc." + fieldName;
    }
    return fieldName;
}
public string FnBillableCostGUID(bool includeTableName = false)
{
    string fieldName = "BillableCostGUID";
    if(includeTableName)
    {
        fieldName = "Equipment_Service_Set_Type_Assoc." + fieldName;
    }
    return fieldName;
}
	}

	[Serializable]
	[TableOrView("Equipment_Service_Set_Type_Assoc")]
	[NPoco.TableName("Equipment_Service_Set_Type_Assoc")]
	[NPoco.PrimaryKey("BillableCostGUID,SetTypeGUID")]
	// If true, only [Column] tagged properties will be included in SQL 
	// otherwise, all public/gettable properties of the POCO are included.
	[NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase
	{

	    [PrimaryKey]
		[Column("SetTypeGUID")]
		[NPoco.Column("SetTypeGUID")]
		public System.Guid SetTypeGUID { get; set; }	    
	        
	    [PrimaryKey]
		[Column("BillableCostGUID")]
		[NPoco.Column("BillableCostGUID")]
		public System.Guid BillableCostGUID { get; set; }	    

		public DTOBasic Copy()
		{
			// A shallow copy is enough here: both properties are Guid values, so the clone shares
			// nothing with the original.
			return (DTOBasic)MemberwiseClone();
		}
	}
    public class Compare
    {
        /// <summary>
        /// Compares both key columns. Passing null for either argument throws
        /// NullReferenceException on the first property read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.SetTypeGUID != second.SetTypeGUID)
                return false;
            if (first.BillableCostGUID != second.BillableCostGUID)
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
