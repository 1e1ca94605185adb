/*
 * Maps the FavoriteMenusByUser table, whose rows pair a UserGUID with a MenuKey string under their
 * own GUID key, to a serializable DTO for NPoco. SchemaDef and SchemaName give the column names as
 * constants or as optionally "FavoriteMenusByUser."-qualified strings. DTOBasic carries one row,
 * Compare matches two rows and Query returns a typed helper.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.FavoriteMenusByUser
{
	public class SchemaDef
	{

public const string TableOrViewName = "FavoriteMenusByUser";
public const string FdGUID = "GUID";
public const string FdUserGUID = "UserGUID";
public const string FdMenuKey = "MenuKey";
		public SchemaDef()
		{
		}
	}

	public class SchemaName
	{

public string TableOrViewName()
{
    return "FavoriteMenusByUser";
}
public string FnGUID(bool includeTableName = false)
{
    string fieldName = "GUID";
    if(includeTableName)
    {
        fieldName = "FavoriteMenusByUser." + fieldName;
    }
    return fieldName;
}
public string FnUserGUID(bool includeTableName = false)
{
    string fieldName = "UserGUID";
    if(includeTableName)
    {
        fieldName = "FavoriteMenusByUser." + fieldName;
    }
    return fieldName;
}
public string FnMenuKey(bool includeTableName = false)
{
    string fieldName = "MenuKey";
    if(includeTableName)
    {
        fieldName = "FavoriteMenusByUser." + fieldName;
    }
    return fieldName;
}
	}

	[Serializable]
	[TableOrView("FavoriteMenusByUser")]
	[NPoco.TableName("FavoriteMenusByUser")]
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
	        
		[Column("UserGUID")]
		[NPoco.Column("UserGUID")]
		public System.Guid UserGUID { get; set; }	    
	        
		[Column("MenuKey")]
		[NPoco.Column("MenuKey")]
		public System.String MenuKey { get; set; }	    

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
            if (first.UserGUID != second.UserGUID)
                return false;
            // MenuKey is compared with case-sensitive ordinal equality, so "Home" and "home" count
            // as different keys when matching.
            if (first.MenuKey != second.MenuKey)
                return false;
            return true;
        }
    }	    
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new helper on every call and keeps none, so callers that reuse it must hold
        /// their own reference.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
