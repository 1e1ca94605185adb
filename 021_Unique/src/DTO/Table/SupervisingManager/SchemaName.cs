namespace Unique.DTO.Table.SupervisingManager
{

public partial class SchemaName
{
    /// <summary>
    /// Keep in step with SchemaDef.TableOrViewName and the TableName attribute on DTOBasic.
    /// </summary>
    public string TableOrViewName(){return @"SupervisingManager";}
    
    	/// <summary>
	/// Unique identifying ID for every record created.

	/// </summary>
	public string FnGUID(bool includeTableName = false)
	{
		var retVal = @"GUID";
		if (includeTableName)
		{
			// Pass true to qualify, e.g. FnGUID(true) gives "SupervisingManager.GUID". Every
			// association table also has a GUID column, so the bare name is ambiguous once one of
			// them is joined in.
			retVal = @"SupervisingManager." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// No more and 50 characters to identify the Supervising Manager 

	/// </summary>
	public string FnSupervisingManagerName(bool includeTableName = false)
	{
		// The column name differs from the SupervisingManagerName property by its underscores.
		// Build SQL from this method or the Fd constant, not from the property name.
		var retVal = @"Supervising_Manager_Name";
		if (includeTableName)
		{
			retVal = @"SupervisingManager." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Contains the GUID of the account this Suevising Manager was created under

	/// </summary>
	public string FnSubscriberGUID(bool includeTableName = false)
	{
		var retVal = @"SubscriberGUID";
		if (includeTableName)
		{
			retVal = @"SupervisingManager." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Limit the Supervising Manager to only bills for the manager's Site

	/// </summary>
	public string FnLimitBySite(bool includeTableName = false)
	{
		var retVal = @"Limit_By_Site";
		if (includeTableName)
		{
			retVal = @"SupervisingManager." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Limit the Supervising Manager to only bills stored under organization GUIDs controlled by the Site to which the manager is assigned

	/// </summary>
	public string FnLimitByOrganization(bool includeTableName = false)
	{
		var retVal = @"Limit_By_Organization";
		if (includeTableName)
		{
			retVal = @"SupervisingManager." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Limit the Supervising Manager to only bills stored under accounts which are controlled by the manager's organization

	/// </summary>
	public string FnLimitByAccount(bool includeTableName = false)
	{
		var retVal = @"Limit_By_Account";
		if (includeTableName)
		{
			retVal = @"SupervisingManager." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Bills only under the manager's organization, not those below it

	/// </summary>
	public string FnLimitBillingDetailByOrganization(bool includeTableName = false)
	{
		var retVal = @"Limit_Billing_Detail_By_Organization";
		if (includeTableName)
		{
			retVal = @"SupervisingManager." + retVal;
		}

		return retVal;
	}

}
}
