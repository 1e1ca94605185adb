/*
 * Reports whether two NumberPlanRangeOverview DTOs hold equal values in all seven properties,
 * returning false at the first difference; strings compare ordinally and case-sensitively, and
 * neither argument may be null.
 */
namespace Unique.DTO.Table.NumberPlanRangeOverview
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.NumberPlanGUID != second.NumberPlanGUID)
                return false;
            if (first.StartNumber != second.StartNumber)
                return false;
            if (first.EndNumber != second.EndNumber)
                return false;
            if (first.NumberType != second.NumberType)
                return false;
            if (first.SwitchGUID != second.SwitchGUID)
                return false;
            if (first.SwitchName != second.SwitchName)
                return false;

            return true;

        }

    }
}
