/*
 * Decides whether two GeneralTaskStatus rows match by GUID and then by status text, returning
 * false at the first difference.
 */
using Unique.DTO.Table.GeneralTaskStatus;


namespace Unique.DTO.Table.GeneralTaskStatus
{
	public class Compare
	{
public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            else if (first.GeneralTaskStatus != second.GeneralTaskStatus) return false;

            else return true;
        }
	}

}
