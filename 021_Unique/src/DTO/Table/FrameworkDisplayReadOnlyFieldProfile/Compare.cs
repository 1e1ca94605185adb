/*
 * Decides whether two read-only-field-per-profile rows match on display key, standard field name
 * and profile GUID, returning false at the first difference.
 */
using Unique.DTO.Table.FrameworkDisplayReadOnlyFieldProfile;


namespace Unique.DTO.Table.FrameworkDisplayReadOnlyFieldProfile
{
	public class Compare
	{
public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.DisplayKey != second.DisplayKey) return false;
            else if (first.StandardFieldName != second.StandardFieldName) return false;
            else if (first.ProfileGUID != second.ProfileGUID) return false;

            else return true;
        }
	}

}
