/*
 * Checks two OrderTroubleWorkCenterAssoc DTOs for equal values across all six properties and
 * returns false at the first difference. The check includes GUID, which is not part of the table's
 * key.
 */
namespace Unique.DTO.Table.OrderTroubleWorkCenterAssoc
{
    //Helper class comparing 2 DTOs
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;

            if (first.OrderGUID != second.OrderGUID)
                return false;

            if (first.WorkFlowWorkCenterAssocGUID != second.WorkFlowWorkCenterAssocGUID)
                return false;

            if (first.CurrentStatus != second.CurrentStatus)
                return false;

            if (first.AssignedUserGUID != second.AssignedUserGUID)
                return false;

            // IncludeInWorkFlow is a nullable bool, so null and false count as different.
            if (first.IncludeInWorkFlow != second.IncludeInWorkFlow)
                return false;

            return true;
        }
    }
}
