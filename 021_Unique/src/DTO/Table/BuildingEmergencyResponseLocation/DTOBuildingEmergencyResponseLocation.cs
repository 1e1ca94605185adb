/*
 * Maps one row of the BuildingEmergencyResponseLocation table, with every type reading its names
 * from the SchemaDef constants. SchemaName turns those constants into column names for query text,
 * and DTOBasic carries a row, bound to the columns through two parallel attribute sets. Compare
 * checks two rows field by field, and Query hands out a helper typed on DTOBasic and SchemaName.
 * Renaming a column needs only a change to its SchemaDef constant.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using System;
using System.Linq.Expressions;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.BuildingEmergencyResponseLocation
{
    public class SchemaDef
    {
	public const string TableOrViewName = "BuildingEmergencyResponseLocation";
	
	public const string FdGUID = "GUID";
	public const string FdEmergencyLocationExtension = "Emergency_Location_Extension";
	public const string FdBuildingGUID = "BuildingGUID";
	public const string FdEmergencyLocationFloor = "Emergency_Location_Floor";
	public const string FdEmergencyLocationRoom = "Emergency_Location_Room";
    }
    public class SchemaName
    {
	public string TableOrViewName()
	    	{
	    	return SchemaDef.TableOrViewName;
		}
	
	/// <summary>
	/// Each Fn method returns the bare column name, or, with includeTableName set, the table name,
	/// a dot and the column name; for example, FnBuildingGUID(true) gives
	/// BuildingEmergencyResponseLocation.BuildingGUID. No quoting or brackets are added.
	/// </summary>
	public string FnGUID(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdGUID;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnEmergencyLocationExtension(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdEmergencyLocationExtension;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnBuildingGUID(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdBuildingGUID;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnEmergencyLocationFloor(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdEmergencyLocationFloor;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnEmergencyLocationRoom(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdEmergencyLocationRoom;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
    }
    /// <summary>
    /// ExplicitColumns limits NPoco to properties that carry NPoco.Column. Each property also
    /// carries the library's own Column attribute with the same SchemaDef constant, so both
    /// mappings name the same column, and GUID is the key in both.
    /// </summary>
    [Serializable]
    	[TableOrView(SchemaDef.TableOrViewName)]
    	[TableName(SchemaDef.TableOrViewName)]
    	[NPoco.PrimaryKey(SchemaDef.FdGUID)]
    	[ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
	[Utilities.DTO.Reflection.PrimaryKey]
		[Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID
		{
		get;
		set;
		}
	[Utilities.DTO.Reflection.Column(SchemaDef.FdEmergencyLocationExtension)]
		[NPoco.Column(SchemaDef.FdEmergencyLocationExtension)]
		public string EmergencyLocationExtension
		{
		get;
		set;
		}
	[Utilities.DTO.Reflection.Column(SchemaDef.FdBuildingGUID)]
		[NPoco.Column(SchemaDef.FdBuildingGUID)]
		public Guid BuildingGUID
		{
		get;
		set;
		}
	[Utilities.DTO.Reflection.Column(SchemaDef.FdEmergencyLocationFloor)]
		[NPoco.Column(SchemaDef.FdEmergencyLocationFloor)]
		public string EmergencyLocationFloor
		{
		get;
		set;
		}
	[Utilities.DTO.Reflection.Column(SchemaDef.FdEmergencyLocationRoom)]
		[NPoco.Column(SchemaDef.FdEmergencyLocationRoom)]
		public string EmergencyLocationRoom
		{
		get;
		set;
		}
	/// <summary>
	/// MemberwiseClone gives a shallow copy; every field here is a Guid or a string, and strings
	/// are immutable, so setting properties on the copy leaves the source unchanged.
	/// </summary>
	public DTOBasic Copy()
	    {
	    return (DTOBasic) MemberwiseClone();
	    }
    }
    public class Compare
    {
	/// <summary>
	/// Returns false at the first differing property and true only when all five match. Strings
	/// compare by value and case-sensitively, and two nulls count as equal; a null first or second
	/// argument throws NullReferenceException.
	/// </summary>
	public static bool IsMatch(DTOBasic first, DTOBasic second)
	    {
	    if (first.GUID != second.GUID)
		{
		return false;
		}
	    if(first.EmergencyLocationExtension != second.EmergencyLocationExtension) 
		{
		return false;
		}
	    if (first.BuildingGUID != second.BuildingGUID)
		{
		return false;
		}
	    if(first.EmergencyLocationFloor != second.EmergencyLocationFloor) 
		{
		return false;
		}
	    if(first.EmergencyLocationRoom != second.EmergencyLocationRoom) 
		{
		return false;
		}
	    return true;
	    }
    }
    public class Query : CommonTableQuery<DTOBasic>
    {
	
	/// <summary>
	/// Each call creates a new helper; nothing is cached between calls.
	/// </summary>
	public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
	    {
		return new InstanceTableQuery<DTOBasic,SchemaName>();
	    }
	
    }
}
