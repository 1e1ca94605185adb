namespace Unique.DTO.Table.SwitchCard
{

public partial class SchemaName
{
    /// <summary>
    /// Returns the same text as SchemaDef.TableOrViewName, so keep both in step when renaming.
    /// </summary>
    public string TableOrViewName(){return @"SwitchCard";}
    
    	/// <summary>
	/// Unique identifying ID for every record created.

	/// </summary>
	public string FnGUID(bool includeTableName = false)
	{
		var retVal = @"GUID";
		// With includeTableName set, the name is qualified, e.g. FnGUID(true) gives
		// "SwitchCard.GUID". The default false gives the bare "GUID".
		if (includeTableName)
		{
			retVal = @"SwitchCard." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Each switch card must have a unique GUID and must correspond to the GUID of a particular switch entry

	/// </summary>
	public string FnSwitchGUID(bool includeTableName = false)
	{
		var retVal = @"SwitchGUID";
		if (includeTableName)
		{
			retVal = @"SwitchCard." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Names for switch cards created by customers and which need to be mapped to cair types

	/// </summary>
	public string FnName(bool includeTableName = false)
	{
		var retVal = @"Name";
		if (includeTableName)
		{
			retVal = @"SwitchCard." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Descriptions of the types of switch cards

	/// </summary>
	public string FnDescription(bool includeTableName = false)
	{
		var retVal = @"Description";
		if (includeTableName)
		{
			retVal = @"SwitchCard." + retVal;
		}

		return retVal;
	}

}
}
