namespace Unique.DTO.Table.SupervisingManagerDirectAccountAssoc
{

public partial class SchemaName
{
    /// <summary>
    /// Keep in step with SchemaDef.TableOrViewName and the TableName attribute on DTOBasic.
    /// </summary>
    public string TableOrViewName(){return @"SupervisingManagerDirectAccountAssoc";}
    
    	/// <summary>
	/// Unique identifying ID for every record created.

	/// </summary>
	public string FnGUID(bool includeTableName = false)
	{
		var retVal = @"GUID";
		if (includeTableName)
		{
			retVal = @"SupervisingManagerDirectAccountAssoc." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Contains the GUID pointing to the supervising manager account creating this association

	/// </summary>
	public string FnSupervisingManagerGUID(bool includeTableName = false)
	{
		var retVal = @"SupervisingManagerGUID";
		// The same column name exists on the other supervising-manager association tables. Pass
		// true when they share a query to get
		// "SupervisingManagerDirectAccountAssoc.SupervisingManagerGUID".
		if (includeTableName)
		{
			retVal = @"SupervisingManagerDirectAccountAssoc." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// The associated direct account which will be included with the Supervising Manager assigned

	/// </summary>
	public string FnAccountGUID(bool includeTableName = false)
	{
		var retVal = @"AccountGUID";
		if (includeTableName)
		{
			retVal = @"SupervisingManagerDirectAccountAssoc." + retVal;
		}

		return retVal;
	}

}
}
