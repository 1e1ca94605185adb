/*
 * Compares two billed assignment account records field by field and reports whether every mapped
 * column value is the same.
 */
namespace Unique.DTO.Table.BilledAssignmentAccounts
{
    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing field. Nullable GUIDs and the nullable end date
        /// count as equal when both are null and differ when only one is null. A null argument
        /// throws NullReferenceException on the first property access.
        /// </summary>
        public static bool IsMatch(Unique.DTO.Table.BilledAssignmentAccounts.DTOBasic first,
                                   Unique.DTO.Table.BilledAssignmentAccounts.DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.BilledAssignmentGUID != second.BilledAssignmentGUID)
                return false;
            if (first.ChargeType != second.ChargeType)
                return false;
            if (first.SiteGUID != second.SiteGUID)
                return false;
            if (first.SubscriberGUID != second.SubscriberGUID)
                return false;
            if (first.OrganizationGUID != second.OrganizationGUID)
                return false;
            if (first.BillingAccountGUID != second.BillingAccountGUID)
                return false;
            if (first.BillingStartDate != second.BillingStartDate)
                return false;
            if (first.BillingEndDate != second.BillingEndDate)
                return false;

            return true;
        }
    }
}
