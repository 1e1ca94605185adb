/*
 * Maps the EventSubscription table to a serializable DTO used by NPoco; each row links a UserGUID
 * to an EventTypeGUID with an IsSubscribed flag and has its own GUID key. SchemaDef and SchemaName
 * supply the column names as constants or as strings optionally prefixed with
 * "EventSubscription.". DTOBasic holds one row and Compare checks two rows field by field. Query
 * returns a helper built from DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.EventSubscription
{
	public class SchemaDef
	{

public const string TableOrViewName = "EventSubscription";
public const string FdGUID = "GUID";
public const string FdUserGUID = "UserGUID";
public const string FdEventTypeGUID = "EventTypeGUID";
public const string FdIsSubscribed = "IsSubscribed";
		public SchemaDef()
		{
		}
	}

	public class SchemaName
	{

public string TableOrViewName()
{
    return "EventSubscription";
}
public string FnGUID(bool includeTableName = false)
{
    string fieldName = "GUID";
    if(includeTableName)
    {
        fieldName = "EventSubscription." + fieldName;
    }
    return fieldName;
}
public string FnUserGUID(bool includeTableName = false)
{
    string fieldName = "UserGUID";
    if(includeTableName)
    {
        fieldName = "EventSubscription." + fieldName;
    }
    return fieldName;
}
public string FnEventTypeGUID(bool includeTableName = false)
{
    string fieldName = "EventTypeGUID";
    if(includeTableName)
    {
        fieldName = "EventSubscription." + fieldName;
    }
    return fieldName;
}
public string FnIsSubscribed(bool includeTableName = false)
{
    string fieldName = "IsSubscribed";
    if(includeTableName)
    {
        fieldName = "EventSubscription." + fieldName;
    }
    return fieldName;
}
	}

	[Serializable]
	[TableOrView("EventSubscription")]
	[NPoco.TableName("EventSubscription")]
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
	        
		[Column("EventTypeGUID")]
		[NPoco.Column("EventTypeGUID")]
		public System.Guid EventTypeGUID { get; set; }	    
	        
		/// <summary>
		/// A non-nullable bool, so a new DTOBasic starts with false here and Guid.Empty in each
		/// Guid property.
		/// </summary>
		[Column("IsSubscribed")]
		[NPoco.Column("IsSubscribed")]
		public System.Boolean IsSubscribed { get; set; }	    

		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
    public class Compare
    {
        /// <summary>
        /// Also compares GUID, so two rows with the same user, event type and flag but different
        /// keys do not match. Checks stop at the first differing property.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.UserGUID != second.UserGUID)
                return false;
            if (first.EventTypeGUID != second.EventTypeGUID)
                return false;
            if (first.IsSubscribed != second.IsSubscribed)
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
