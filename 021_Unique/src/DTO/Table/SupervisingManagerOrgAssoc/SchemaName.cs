namespace Unique.DTO.Table.SupervisingManagerOrgAssoc
{

public partial class SchemaName
{
    /// <summary>
    /// Keep in step with SchemaDef.TableOrViewName and the TableName attribute on DTOBasic.
    /// </summary>
    public string TableOrViewName(){return @"SupervisingManagerOrgAssoc";}
    
    	/// <summary>
	/// Unique identifying ID for every record created.

	/// </summary>
	public string FnGUID(bool includeTableName = false)
	{
		var retVal = @"GUID";
		if (includeTableName)
		{
			retVal = @"SupervisingManagerOrgAssoc." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Contains the GUID pointing to the supervising manager account creating this association

	/// </summary>
	public string FnSupervisingManagerGUID(bool includeTableName = false)
	{
		var retVal = @"SupervisingManagerGUID";
		// SupervisingManagerGUID also appears in the direct-account and customer-code association
		// tables. Qualify it when they share a query, giving
		// "SupervisingManagerOrgAssoc.SupervisingManagerGUID".
		if (includeTableName)
		{
			retVal = @"SupervisingManagerOrgAssoc." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// The associated organization whose child accounts will be included with the Supervising Manager assigned

	/// </summary>
	public string FnOrgGUID(bool includeTableName = false)
	{
		var retVal = @"OrgGUID";
		if (includeTableName)
		{
			retVal = @"SupervisingManagerOrgAssoc." + retVal;
		}

		return retVal;
	}

}
}
