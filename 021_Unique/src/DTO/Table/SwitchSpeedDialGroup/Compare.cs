/*
 * Reports whether two SwitchSpeedDialGroup records agree on all five columns. The ranges are
 * compared as strings, so "5" and "05" count as different.
 */
namespace Unique.DTO.Table.SwitchSpeedDialGroup
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.GroupNumber != second.GroupNumber) return false;
            if (first.BeginRange != second.BeginRange) return false;
            if (first.EndRange != second.EndRange) return false;
            return true;
        }
    }
}
