/*
 * Maps one row of the BulkImportProjectAccountingSettings table: a GUID key, a
 * BulkImportProjectGUID link and one byte setting, ConflictingBillingAction. SchemaDef holds the
 * three column names, SchemaName returns them for query text, DTOBasic holds a row, Compare
 * matches two rows, and Query supplies a helper typed on DTOBasic and SchemaName.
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

namespace Unique.DTO.Table.BulkImportProjectAccountingSettings
{
    public class SchemaDef
    {
	public const string TableOrViewName = "BulkImportProjectAccountingSettings";
	
	public const string FdGUID = "GUID";
	public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";
	public const string FdConflictingBillingAction = "Conflicting_Billing_Action";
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
	
	public string FnBulkImportProjectGUID(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdBulkImportProjectGUID;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	/// <summary>
	/// FnConflictingBillingAction(true) yields
	/// BulkImportProjectAccountingSettings.Conflicting_Billing_Action.
	/// </summary>
	public string FnConflictingBillingAction(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdConflictingBillingAction;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
    }
    /// <summary>
    /// Keyed on GUID in both attribute sets; ExplicitColumns keeps NPoco to the three tagged
    /// properties.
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
	[Utilities.DTO.Reflection.Column(SchemaDef.FdBulkImportProjectGUID)]
		[NPoco.Column(SchemaDef.FdBulkImportProjectGUID)]
		public Guid BulkImportProjectGUID
		{
		get;
		set;
		}
	/// <summary>
	/// Held as a byte, so the setting ranges over 0 to 255, and Compare checks it as a number.
	/// </summary>
	[Utilities.DTO.Reflection.Column(SchemaDef.FdConflictingBillingAction)]
		[NPoco.Column(SchemaDef.FdConflictingBillingAction)]
		public byte ConflictingBillingAction
		{
		get;
		set;
		}
	/// <summary>
	/// Shallow copy; with only value-type properties, the copy shares nothing with its source.
	/// </summary>
	public DTOBasic Copy()
	    {
	    return (DTOBasic) MemberwiseClone();
	    }
    }
    public class Compare
    {
	/// <summary>
	/// All three properties are value types, so each comparison is a plain value test. The first
	/// mismatch returns false, and a null argument throws NullReferenceException.
	/// </summary>
	public static bool IsMatch(DTOBasic first, DTOBasic second)
	    {
	    if (first.GUID != second.GUID)
		{
		return false;
		}
	    if (first.BulkImportProjectGUID != second.BulkImportProjectGUID)
		{
		return false;
		}
	    if(first.ConflictingBillingAction != second.ConflictingBillingAction) 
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
