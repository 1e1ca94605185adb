/*
 * Gives the SetMainTempFeatureAdds table name and both column names, bare by default or prefixed
 * with the table name and a dot.
 */
namespace Unique.DTO.Table.SetMainTempFeatureAdds {

public class SchemaName {
	public string TableOrViewName()
       {
           return "SetMainTempFeatureAdds";
       }
	
	public string FnSetMainGUID( bool includeTableName = false )
	{
		string fieldName = "SetMainGUID";
		if ( includeTableName )
		{
			fieldName = "SetMainTempFeatureAdds" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// FnSwitchFeatureCodeGUID(true) returns "SetMainTempFeatureAdds.SwitchFeatureCodeGUID".
	/// </summary>
	public string FnSwitchFeatureCodeGUID( bool includeTableName = false )
	{
		string fieldName = "SwitchFeatureCodeGUID";
		if ( includeTableName )
		{
			fieldName = "SetMainTempFeatureAdds" + "." + fieldName;
		}
		return fieldName;
	}
}
}
