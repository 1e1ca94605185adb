/*
 * Matches two SwitchHuntGroupHiPath records only if GUID, switch GUID and name all agree; a null
 * name matches only another null.
 */
namespace Unique.DTO.Table.SwitchHuntGroupHiPath
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            if (first.GUID != second.GUID)
                return false;

            if (first.SwitchGUID != second.SwitchGUID)
                return false;

            if (first.HuntGroupName != second.HuntGroupName)
                return false;

            return true;
        }
    }
}
