/*
 * Holds the column names of the WorkFlowFieldAssociation table. SchemaDef keeps them as
 * compile-time constants. SchemaName wraps each one in an instance method that returns either the
 * bare name or the name prefixed by the table name and a dot. Neither class keeps state.
 */
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.WorkFlowFieldAssociation
{
/// <summary>
/// Database Schema For Base View
/// </summary>
public class SchemaDef
{
	/// <summary>Table Name</summary>
	public const string TableOrViewName = "WorkFlowFieldAssociation";

	#region Field Names

	/// <summary>
	/// Each constant is the exact column name as written in the database. The SchemaName methods
	/// below read these values, so changing one changes what they return.
	/// </summary>
	public const string FdGUID = "GUID";
	public const string FdWorkFlowWorkCenterAssocGUID = "WorkFlowWorkCenterAssocGUID";
	public const string FdWorkFlowCustomFieldGUID = "WorkFlowCustomFieldGUID";
	public const string FdRequired = "Required";
	public const string FdPosition = "Position";
  #endregion Field Names
}

/// <summary>
/// Database Schema For View or Table as Columns
/// </summary>
public class SchemaName
{
  #region ITableFieldNameList

  	public string TableOrViewName(){ return SchemaDef.TableOrViewName; }
  	/// <summary>
  	/// FnGUID() returns "GUID", while FnGUID(true) returns "WorkFlowFieldAssociation.GUID". The
  	/// other Fn methods follow the same pattern.
  	/// </summary>
  	public string FnGUID(bool includeTableName = false){ string  str = SchemaDef.FdGUID; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	public string FnWorkFlowWorkCenterAssocGUID(bool includeTableName = false){ string  str = SchemaDef.FdWorkFlowWorkCenterAssocGUID; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	public string FnWorkFlowCustomFieldGUID(bool includeTableName = false){ string  str = SchemaDef.FdWorkFlowCustomFieldGUID; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	public string FnRequired(bool includeTableName = false){ string  str = SchemaDef.FdRequired; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  	public string FnPosition(bool includeTableName = false){ string  str = SchemaDef.FdPosition; if (includeTableName) { str = SchemaDef.TableOrViewName + "." + str; } return (str); }
  #endregion ITableFieldNameList
}
}
