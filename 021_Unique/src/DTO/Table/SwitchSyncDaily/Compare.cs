/*
 * Decides whether two SwitchSyncDaily rows match on GUID, RequestMainGUID, DayOption and
 * NumberOfDays, stopping at the first difference.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.SwitchSyncDaily
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.RequestMainGUID != second.RequestMainGUID) return false;
            if (first.DayOption != second.DayOption) return false;
            // NumberOfDays is int?, so two nulls match, but null against 0 does not.
            if (first.NumberOfDays != second.NumberOfDays) return false;
            return true;
        }


    }
}
