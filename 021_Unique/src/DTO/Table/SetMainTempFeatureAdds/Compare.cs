/*
 * Two rows match only when both key Guids are equal; these two Guids are the table's only columns.
 */
namespace Unique.DTO.Table.SetMainTempFeatureAdds {

public class Compare
{
	public static bool IsMatch(DTOBasic first, DTOBasic second )
	{
		if ( first.SetMainGUID != second.SetMainGUID )
			return false;
		if ( first.SwitchFeatureCodeGUID != second.SwitchFeatureCodeGUID )
			return false;

		return true;
	}
}
}
