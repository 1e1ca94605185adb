/*
 * Decides whether two NumberPlanSwitchAssociation records hold equal values in all four mapped
 * columns, checking them in turn and returning false at the first difference.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.NumberPlanSwitchAssociation
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.NumberPlanGUID != second.NumberPlanGUID)
                return false;
            if (first.SwitchGUID != second.SwitchGUID)
                return false;
            // These are nullable bytes, so null equals only null, and null against 0 counts as a
            // mismatch.
            if (first.DialLengthInSwitch != second.DialLengthInSwitch)
                return false;
            return true;
        }
    }
}
