/*
 * Maps one row of the BuildingType table in the same pattern as its sibling table namespaces.
 * SchemaDef names the table and its three columns, SchemaName exposes them for query text,
 * DTOBasic holds a row, Compare matches rows field by field, and Query supplies a typed helper.
 * Unlike most siblings, its key is not the GUID column.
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

namespace Unique.DTO.Table.BuildingType
{
    public class SchemaDef
    {
	public const string TableOrViewName = "BuildingType";
	
	public const string FdGUID = "GUID";
	public const string FdBuildingType = "Building_Type";
	public const string FdHiddenInPortal = "Hidden_In_Portal";
    }
    public class SchemaName
    {
	public string TableOrViewName()
	    	{
	    	return SchemaDef.TableOrViewName;
		}
	
	public string FnGUID(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdGUID;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	/// <summary>
	/// FnBuildingType(true) gives BuildingType.Building_Type, where the table name and the column
	/// name differ only by the underscore.
	/// </summary>
	public string FnBuildingType(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdBuildingType;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnHiddenInPortal(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdHiddenInPortal;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
    }
    /// <summary>
    /// In both attribute sets the primary key is the Building_Type string column, not GUID,
    /// although DTOBasic still implements GUIDField through its GUID property. Keyed operations
    /// through NPoco therefore go by the Building_Type value.
    /// </summary>
    [Serializable]
    	[TableOrView(SchemaDef.TableOrViewName)]
    	[TableName(SchemaDef.TableOrViewName)]
    	[NPoco.PrimaryKey(SchemaDef.FdBuildingType)]
    	[ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
	[Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID
		{
		get;
		set;
		}
	[Utilities.DTO.Reflection.PrimaryKey]
		[Utilities.DTO.Reflection.Column(SchemaDef.FdBuildingType)]
		[NPoco.Column(SchemaDef.FdBuildingType)]
		public string BuildingType
		{
		get;
		set;
		}
	[Utilities.DTO.Reflection.Column(SchemaDef.FdHiddenInPortal)]
		[NPoco.Column(SchemaDef.FdHiddenInPortal)]
		public bool HiddenInPortal
		{
		get;
		set;
		}
	public DTOBasic Copy()
	    {
	    return (DTOBasic) MemberwiseClone();
	    }
    }
    public class Compare
    {
	/// <summary>
	/// Checks GUID, then BuildingType (a case-sensitive comparison of string values), then
	/// HiddenInPortal, and the first mismatch returns false. A null argument throws
	/// NullReferenceException.
	/// </summary>
	public static bool IsMatch(DTOBasic first, DTOBasic second)
	    {
	    if (first.GUID != second.GUID)
		{
		return false;
		}
	    if(first.BuildingType != second.BuildingType) 
		{
		return false;
		}
	    if(first.HiddenInPortal != second.HiddenInPortal) 
		{
		return false;
		}
	    return true;
	    }
    }
    public class Query : CommonTableQuery<DTOBasic>
    {
	
	public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
	    {
		return new InstanceTableQuery<DTOBasic,SchemaName>();
	    }
	
    }
}
