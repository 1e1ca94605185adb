/*
 * Decides whether two SwitchSyncAdvancedDefault rows hold the same values. It checks GUID,
 * SwitchSyncProjectGUID and AdvancedSyncOption in turn and stops at the first difference.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.SwitchSyncAdvancedDefault
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Both arguments must be non-null, because this line reads their properties.
            // AdvancedSyncOption is a string, so it is compared by exact, case-sensitive content,
            // and null differs from an empty string.
            if (first.GUID != second.GUID) return false;
            if (first.SwitchSyncProjectGUID != second.SwitchSyncProjectGUID) return false;
            if (first.AdvancedSyncOption != second.AdvancedSyncOption) return false;
            return true;
        }


    }
}
