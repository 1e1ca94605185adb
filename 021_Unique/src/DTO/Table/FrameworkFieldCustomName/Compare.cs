/*
 * Decides whether two custom-name rows match on both the standard field name key and the custom
 * name, comparing the strings by value.
 */
using Unique.DTO.Table.FrameworkFieldCustomName;


namespace Unique.DTO.Table.FrameworkFieldCustomName
{
	public class Compare
	{
public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.StandardFieldName != second.StandardFieldName) return false;
            else if (first.CustomFieldName != second.CustomFieldName) return false;

            else return true;
        }
	}

}
