/*
 * Const names for the SetMainTempFeatureAdds table and its two columns; the values are compiled
 * into each referencing assembly.
 */
namespace Unique.DTO.Table.SetMainTempFeatureAdds {

public class SchemaDef
{
	public const string TableOrViewName = "SetMainTempFeatureAdds";
	public const string FdSetMainGUID = "SetMainGUID";
	public const string FdSwitchFeatureCodeGUID = "SwitchFeatureCodeGUID";
}
}
