namespace Unique.DTO.Table.SubscriberPasswordRequirements
{

public partial class SchemaName
{
    /// <summary>
    /// Keep in step with SchemaDef.TableOrViewName and the TableName attribute on DTOBasic.
    /// </summary>
    public string TableOrViewName(){return @"SubscriberPasswordRequirements";}
    
    	/// <summary>
	/// Unique identifying ID for every subscriber account created.

	/// </summary>
	public string FnID(bool includeTableName = false)
	{
		// The key column here is "ID" rather than "GUID", matching the byte key on DTOBasic.
		var retVal = @"ID";
		// Without the flag the bare name is returned; with it, the name gets the
		// "SubscriberPasswordRequirements." prefix, e.g. "SubscriberPasswordRequirements.ID". No
		// quoting or brackets are added.
		if (includeTableName)
		{
			retVal = @"SubscriberPasswordRequirements." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Minimum allow length of subscriber passwords. Default 8.

	/// </summary>
	public string FnMinimumLength(bool includeTableName = false)
	{
		// Minimum_Length and Maximum_Length are distinct columns. Use the matching method for
		// each, since swapping them inverts the length bounds in any query built from them.
		var retVal = @"Minimum_Length";
		if (includeTableName)
		{
			retVal = @"SubscriberPasswordRequirements." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Maximum allow length of subscriber passwords. Default 42.

	/// </summary>
	public string FnMaximumLength(bool includeTableName = false)
	{
		var retVal = @"Maximum_Length";
		if (includeTableName)
		{
			retVal = @"SubscriberPasswordRequirements." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Space separated list of special characters to make up password requirements

	/// </summary>
	public string FnSpecialCharacters(bool includeTableName = false)
	{
		var retVal = @"Special_Characters";
		if (includeTableName)
		{
			retVal = @"SubscriberPasswordRequirements." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Minimum of the number of special characters required within passwords. Default 1.

	/// </summary>
	public string FnNumberOfSpecialCharacters(bool includeTableName = false)
	{
		var retVal = @"Number_Of_Special_Characters";
		if (includeTableName)
		{
			retVal = @"SubscriberPasswordRequirements." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Minimum of the number of numbers required within passwords. Default 1.

	/// </summary>
	public string FnNumberOfNumericCharacters(bool includeTableName = false)
	{
		var retVal = @"Number_Of_Numeric_Characters";
		if (includeTableName)
		{
			retVal = @"SubscriberPasswordRequirements." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Minimum of the number of uppercase letters required within passwords. Default 1.

	/// </summary>
	public string FnNumberOfUppercaseLetters(bool includeTableName = false)
	{
		var retVal = @"Number_Of_Uppercase_Letters";
		if (includeTableName)
		{
			retVal = @"SubscriberPasswordRequirements." + retVal;
		}

		return retVal;
	}
	
	/// <summary>
	/// Minimum of the number of lowercase letters required within passwords. Default 1.

	/// </summary>
	public string FnNumberOfLowercaseLetters(bool includeTableName = false)
	{
		var retVal = @"Number_Of_Lowercase_Letters";
		if (includeTableName)
		{
			retVal = @"SubscriberPasswordRequirements." + retVal;
		}

		return retVal;
	}
}
}
