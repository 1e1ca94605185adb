namespace Unique.DTO.Table.SupervisingManagerCustomerCodeAssoc
{

public partial class SchemaName
{
    /// <summary>
    /// Keep in step with SchemaDef.TableOrViewName and the TableName attribute on DTOBasic.
    /// </summary>
    public string TableOrViewName(){return @"SupervisingManagerCustomerCodeAssoc";}
    
    	/// <summary>
	/// Unique identifying ID for every record created.

	/// </summary>
	public string FnGUID(bool includeTableName = false)
	{
		var retVal = @"GUID";
		if (includeTableName)
		{
			retVal = @"SupervisingManagerCustomerCodeAssoc." + retVal;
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
		// "SupervisingManagerCustomerCodeAssoc.SupervisingManagerGUID".
		if (includeTableName)
		{
			retVal = @"SupervisingManagerCustomerCodeAssoc." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// The associated customer code which will be included with the Supervising Manager assigned

	/// </summary>
	public string FnCustomerCodeGUID(bool includeTableName = false)
	{
		var retVal = @"CustomerCodeGUID";
		if (includeTableName)
		{
			retVal = @"SupervisingManagerCustomerCodeAssoc." + retVal;
		}

		return retVal;
	}

}
}
