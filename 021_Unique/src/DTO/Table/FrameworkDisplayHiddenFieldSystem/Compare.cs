/*
 * Decides whether two system-wide hidden-field rows match by display key and standard field name,
 * which are exactly the DTO's composite key.
 */
using Unique.DTO.Table.FrameworkDisplayHiddenFieldSystem;


namespace Unique.DTO.Table.FrameworkDisplayHiddenFieldSystem
{
	public class Compare
	{
public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.DisplayKey != second.DisplayKey) return false;
            else if (first.StandardFieldName != second.StandardFieldName) return false;

            else return true;
        }
	}

}
