/*
 * Checks the eight columns in declaration order and returns false at the first difference. Strings
 * compare ordinally and case-sensitively. Two null nullable Guids count as equal, but null against
 * a value does not.
 */
namespace Unique.DTO.Table.SetTemplate {

public class Compare
{
	public static bool IsMatch(DTOBasic first, DTOBasic second )
	{
		if ( first.GUID != second.GUID )
			return false;
		if ( first.TemplateName != second.TemplateName )
			return false;
		if ( first.SetTypeGUID != second.SetTypeGUID )
			return false;
		if ( first.SetNameInSwitch != second.SetNameInSwitch )
			return false;
		if ( first.SwitchGUID != second.SwitchGUID )
			return false;
		if ( first.FkmGUID != second.FkmGUID )
			return false;
		if ( first.FeaturePackageGUID != second.FeaturePackageGUID )
			return false;
		if ( first.AddonNameInSwitch != second.AddonNameInSwitch )
			return false;

		return true;
	}
}
}
