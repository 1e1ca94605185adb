/*
 * Maps the EventType table, with a GUID key, a Name and an IsSystemType flag, to a serializable
 * DTO used by NPoco. SchemaDef and SchemaName provide its column names as constants or as
 * optionally "EventType."-qualified strings. DTOBasic holds a row, Compare matches two rows and
 * Query gives out a typed helper.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.EventType
{
	public class SchemaDef
	{

public const string TableOrViewName = "EventType";
public const string FdGUID = "GUID";
public const string FdName = "Name";
public const string FdIsSystemType = "IsSystemType";
		public SchemaDef()
		{
		}
	}

	public class SchemaName
	{

public string TableOrViewName()
{
    return "EventType";
}
public string FnGUID(bool includeTableName = false)
{
    string fieldName = "GUID";
    if(includeTableName)
    {
        fieldName = "EventType." + fieldName;
    }
    return fieldName;
}
public string FnName(bool includeTableName = false)
{
    string fieldName = "Name";
    if(includeTableName)
    {
        fieldName = "EventType." + fieldName;
    }
    return fieldName;
}
public string FnIsSystemType(bool includeTableName = false)
{
    string fieldName = "IsSystemType";
    if(includeTableName)
    {
        fieldName = "EventType." + fieldName;
    }
    return fieldName;
}
	}

	[Serializable]
	[TableOrView("EventType")]
	[NPoco.TableName("EventType")]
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
	        
		[Column("Name")]
		[NPoco.Column("Name")]
		public System.String Name { get; set; }	    
	        
		[Column("IsSystemType")]
		[NPoco.Column("IsSystemType")]
		public System.Boolean IsSystemType { get; set; }	    

		public DTOBasic Copy()
		{
			// Shallow copy: the Name string reference is shared with the original. This is
			// harmless because .NET strings cannot be changed in place.
			return (DTOBasic)MemberwiseClone();
		}
	}
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            // String != compares by value, ordinal and case-sensitive, so "Alarm" and "alarm"
            // differ. Two null Names count as equal, and null never equals an empty string.
            if (first.Name != second.Name)
                return false;
            if (first.IsSystemType != second.IsSystemType)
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
