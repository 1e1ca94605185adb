/*
 * Decides whether two OrderTroubleMetrics DTOs hold identical values by comparing all seven mapped
 * properties in turn and returning false at the first difference.
 */
using System;

namespace Unique.DTO.Table.OrderTroubleMetrics
{
    //Helper class comparing 2 DTOs
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;

            if (first.OrderTroubleGUID != second.OrderTroubleGUID)
                return false;

            if (first.Type != second.Type)
                return false;

            // Days, Hours and Minutes are compared separately, so 1 day 0 hours and 0 days 24
            // hours do not match.
            if (first.Days != second.Days)
                return false;

            if (first.Hours != second.Hours)
                return false;

            if (first.Minutes != second.Minutes)
                return false;

            if (first.UserGUID != second.UserGUID)
                return false;

            return true;
        }
    }
}
