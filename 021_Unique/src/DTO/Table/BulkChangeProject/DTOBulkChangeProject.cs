/*
 * Maps one row of the BulkChangeProject table. SchemaDef names the table and six columns, and
 * SchemaName returns those names, optionally prefixed with the table. DTOBasic holds a row keyed
 * on GUID, bound to the columns by both the library's and NPoco's attributes. Compare tests two
 * rows for equality of all six properties, and Query returns a helper typed on DTOBasic and
 * SchemaName. Every name comes from a SchemaDef constant, so the types cannot disagree on
 * spelling.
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

namespace Unique.DTO.Table.BulkChangeProject
{
    public class SchemaDef
    {
	public const string TableOrViewName = "BulkChangeProject";
	
	public const string FdGUID = "GUID";
	public const string FdName = "Name";
	public const string FdTarget = "Target";
	public const string FdOperation = "Operation";
	public const string FdDescription = "Description";
	public const string FdProperties = "Properties";
    }
    public class SchemaName
    {
	public string TableOrViewName()
	    	{
	    	return SchemaDef.TableOrViewName;
		}
	
	/// <summary>
	/// With includeTableName false, FnName() gives Name; with it true, FnName(true) gives
	/// BulkChangeProject.Name, which tells it apart from a Name column of a joined table.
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
	
	public string FnName(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdName;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnTarget(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdTarget;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnOperation(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdOperation;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnDescription(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdDescription;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnProperties(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdProperties;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
    }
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
	[Utilities.DTO.Reflection.Column(SchemaDef.FdName)]
		[NPoco.Column(SchemaDef.FdName)]
		public string Name
		{
		get;
		set;
		}
	/// <summary>
	/// Target and Operation are held as raw byte numbers, so each ranges over 0 to 255, with no
	/// enum attached in this type.
	/// </summary>
	[Utilities.DTO.Reflection.Column(SchemaDef.FdTarget)]
		[NPoco.Column(SchemaDef.FdTarget)]
		public byte Target
		{
		get;
		set;
		}
	[Utilities.DTO.Reflection.Column(SchemaDef.FdOperation)]
		[NPoco.Column(SchemaDef.FdOperation)]
		public byte Operation
		{
		get;
		set;
		}
	[Utilities.DTO.Reflection.Column(SchemaDef.FdDescription)]
		[NPoco.Column(SchemaDef.FdDescription)]
		public string Description
		{
		get;
		set;
		}
	/// <summary>
	/// Properties is a plain string; nothing in this type parses or checks its content.
	/// </summary>
	[Utilities.DTO.Reflection.Column(SchemaDef.FdProperties)]
		[NPoco.Column(SchemaDef.FdProperties)]
		public string Properties
		{
		get;
		set;
		}
	/// <summary>
	/// Shallow copy via MemberwiseClone; with only Guid, byte and string fields, the copy shares no
	/// mutable state with its source.
	/// </summary>
	public DTOBasic Copy()
	    {
	    return (DTOBasic) MemberwiseClone();
	    }
    }
    public class Compare
    {
	/// <summary>
	/// Compares the six properties in declaration order and stops at the first difference. Target
	/// and Operation compare as numbers, and the strings compare by value, with null equal only to
	/// null. A null argument throws NullReferenceException.
	/// </summary>
	public static bool IsMatch(DTOBasic first, DTOBasic second)
	    {
	    if (first.GUID != second.GUID)
		{
		return false;
		}
	    if(first.Name != second.Name) 
		{
		return false;
		}
	    if(first.Target != second.Target) 
		{
		return false;
		}
	    if(first.Operation != second.Operation) 
		{
		return false;
		}
	    if(first.Description != second.Description) 
		{
		return false;
		}
	    if(first.Properties != second.Properties) 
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
