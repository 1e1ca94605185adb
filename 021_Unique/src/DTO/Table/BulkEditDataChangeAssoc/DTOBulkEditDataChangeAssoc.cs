/*
 * Maps one row of the BulkEditDataChangeAssoc table, which holds only two GUID columns pairing a
 * SystemBulkEditGUID with a SystemDataChangeGUID. SchemaDef, SchemaName, DTOBasic, Compare and
 * Query fill the same roles as in the other table namespaces, but the row has no GUID column of
 * its own.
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

namespace Unique.DTO.Table.BulkEditDataChangeAssoc
{
    public class SchemaDef
    {
	public const string TableOrViewName = "BulkEditDataChangeAssoc";
	
	public const string FdSystemBulkEditGUID = "SystemBulkEditGUID";
	public const string FdSystemDataChangeGUID = "SystemDataChangeGUID";
    }
    public class SchemaName
    {
	public string TableOrViewName()
	    	{
	    	return SchemaDef.TableOrViewName;
		}
	
	public string FnSystemBulkEditGUID(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdSystemBulkEditGUID;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnSystemDataChangeGUID(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdSystemDataChangeGUID;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
    }
    /// <summary>
    /// The NPoco key is the two column names joined into one comma-separated string, and both
    /// properties carry the library's PrimaryKey attribute, so a row is identified by the pair.
    /// DTOBasic implements IDTOBase but not GUIDField.
    /// </summary>
    [Serializable]
    	[TableOrView(SchemaDef.TableOrViewName)]
    	[TableName(SchemaDef.TableOrViewName)]
    	[NPoco.PrimaryKey(SchemaDef.FdSystemBulkEditGUID+","+SchemaDef.FdSystemDataChangeGUID)]
    	[ExplicitColumns]
    public class DTOBasic: IDTOBase
    {
	[Utilities.DTO.Reflection.PrimaryKey]
		[Utilities.DTO.Reflection.Column(SchemaDef.FdSystemBulkEditGUID)]
		[NPoco.Column(SchemaDef.FdSystemBulkEditGUID)]
		public Guid SystemBulkEditGUID
		{
		get;
		set;
		}
	[Utilities.DTO.Reflection.PrimaryKey]
		[Utilities.DTO.Reflection.Column(SchemaDef.FdSystemDataChangeGUID)]
		[NPoco.Column(SchemaDef.FdSystemDataChangeGUID)]
		public Guid SystemDataChangeGUID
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
	/// Two rows match only when both key columns are equal. With no other columns, a match means
	/// the same pairing. A null argument throws NullReferenceException.
	/// </summary>
	public static bool IsMatch(DTOBasic first, DTOBasic second)
	    {
	    if (first.SystemBulkEditGUID != second.SystemBulkEditGUID)
		{
		return false;
		}
	    if (first.SystemDataChangeGUID != second.SystemDataChangeGUID)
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
