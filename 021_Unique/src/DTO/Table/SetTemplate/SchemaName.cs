/*
 * Returns the SetTemplate table name and its eight column names, bare by default or prefixed with
 * "SetTemplate." when includeTableName is true.
 */
namespace Unique.DTO.Table.SetTemplate {

public class SchemaName {
	/// <summary>
	/// This literal must agree with the prefix written into each Fn method, because those methods
	/// repeat it instead of calling here.
	/// </summary>
	public string TableOrViewName()
       {
           return "SetTemplate";
       }
	
	public string FnGUID( bool includeTableName = false )
	{
		string fieldName = "GUID";
		if ( includeTableName )
		{
			fieldName = "SetTemplate" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// FnTemplateName() returns "Template_Name", and FnTemplateName(true) returns
	/// "SetTemplate.Template_Name".
	/// </summary>
	public string FnTemplateName( bool includeTableName = false )
	{
		string fieldName = "Template_Name";
		if ( includeTableName )
		{
			fieldName = "SetTemplate" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetTypeGUID( bool includeTableName = false )
	{
		string fieldName = "SetTypeGUID";
		if ( includeTableName )
		{
			fieldName = "SetTemplate" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// SetMain also has a Set_Name_In_Switch column, so qualify this one when both tables appear in
	/// a query.
	/// </summary>
	public string FnSetNameInSwitch( bool includeTableName = false )
	{
		string fieldName = "Set_Name_In_Switch";
		if ( includeTableName )
		{
			fieldName = "SetTemplate" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSwitchGUID( bool includeTableName = false )
	{
		string fieldName = "SwitchGUID";
		if ( includeTableName )
		{
			fieldName = "SetTemplate" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// Returns "FkmGUID" exactly as written, or "SetTemplate.FkmGUID" when qualified.
	/// </summary>
	public string FnFkmGUID( bool includeTableName = false )
	{
		string fieldName = "FkmGUID";
		if ( includeTableName )
		{
			fieldName = "SetTemplate" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnFeaturePackageGUID( bool includeTableName = false )
	{
		string fieldName = "FeaturePackageGUID";
		if ( includeTableName )
		{
			fieldName = "SetTemplate" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// Addon_Name_In_Switch keeps its underscores in both the bare and the qualified form.
	/// </summary>
	public string FnAddonNameInSwitch( bool includeTableName = false )
	{
		string fieldName = "Addon_Name_In_Switch";
		if ( includeTableName )
		{
			fieldName = "SetTemplate" + "." + fieldName;
		}
		return fieldName;
	}
}
}
