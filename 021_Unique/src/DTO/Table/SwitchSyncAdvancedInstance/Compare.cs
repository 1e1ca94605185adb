/*
 * Decides whether two SwitchSyncAdvancedInstance rows match on GUID, SwitchSyncLogGUID and
 * AdvancedSyncOption, returning false at the first field that differs.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.SwitchSyncAdvancedInstance
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchSyncLogGUID != second.SwitchSyncLogGUID) return false;
            // This is an ordinal string comparison: "A" and "a" differ, and null differs from an
            // empty string.
            if (first.AdvancedSyncOption != second.AdvancedSyncOption) return false;
            return true;
        }


    }
}
