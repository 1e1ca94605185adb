/*
 * Decides whether two GeneralTaskType DTOs match by GUID and then by the GeneralTaskType value,
 * returning false at the first difference.
 */
using Unique.DTO.Table.GeneralTaskType;


namespace Unique.DTO.Table.GeneralTaskType
{
	public class Compare
	{
public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            else if (first.GeneralTaskType != second.GeneralTaskType) return false;

            else return true;
        }
	}

}
