namespace Unique.DTO.Table.SwitchAction
{

public partial class SchemaName
{
    /// <summary>
    /// Keep in step with SchemaDef.TableOrViewName and the TableName attribute on DTOBasic.
    /// </summary>
    public string TableOrViewName(){return @"SwitchAction";}
    
    	/// <summary>
	/// Unique GUID

	/// </summary>
	public string FnGUID(bool includeTableName = false)
	{
		var retVal = @"GUID";
		if (includeTableName)
		{
			retVal = @"SwitchAction." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// SwitchGUID column on the switch table

	/// </summary>
	public string FnSwitchGUID(bool includeTableName = false)
	{
		var retVal = @"SwitchGUID";
		if (includeTableName)
		{
			retVal = @"SwitchAction." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Local name for the action

	/// </summary>
	public string FnActionName(bool includeTableName = false)
	{
		// The column name keeps its underscore, unlike the ActionName property; FnActionName(true)
		// gives "SwitchAction.Action_Name".
		var retVal = @"Action_Name";
		if (includeTableName)
		{
			retVal = @"SwitchAction." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Numeric equivalent of cairs action text name

	/// </summary>
	public string FnCairsAction(bool includeTableName = false)
	{
		var retVal = @"CairsAction";
		if (includeTableName)
		{
			retVal = @"SwitchAction." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// the set (line, trunk, feature group) that this action is set against

	/// </summary>
	public string FnSetCategory(bool includeTableName = false)
	{
		// SetCategory is nullable on DTOBasic, so this column can hold NULL as well as a byte
		// value.
		var retVal = @"SetCategory";
		if (includeTableName)
		{
			retVal = @"SwitchAction." + retVal;
		}

		return retVal;
	}

}
}
