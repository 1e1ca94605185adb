/*
 * Decides whether two hidden-field-per-user rows match on display key, standard field name and
 * user GUID, returning false at the first difference.
 */
using Unique.DTO.Table.FrameworkDisplayHiddenFieldUser;


namespace Unique.DTO.Table.FrameworkDisplayHiddenFieldUser
{
	public class Compare
	{
public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.DisplayKey != second.DisplayKey) return false;
            else if (first.StandardFieldName != second.StandardFieldName) return false;
            else if (first.UserGUID != second.UserGUID) return false;

            else return true;
        }
	}

}
