/*
 * Decides whether two hidden-field-per-profile rows match by comparing display key, standard field
 * name and profile GUID. These are the DTO's three declared key columns, and the method stops at
 * the first difference.
 */
using Unique.DTO.Table.FrameworkDisplayHiddenFieldProfile;


namespace Unique.DTO.Table.FrameworkDisplayHiddenFieldProfile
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
