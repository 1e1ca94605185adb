/*
 * Matches two OrgTCOAssoc DTOs only when GUID, OrgGUID and TCOGUID are all equal, stopping at the
 * first difference.
 */
namespace Unique.DTO.Table.OrgTCOAssoc
{
    //Helper class comparing 2 DTOs
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;

            if (first.OrgGUID != second.OrgGUID)
                return false;

            if (first.TCOGUID != second.TCOGUID)
                return false;

            return true;
        }
    }
}
