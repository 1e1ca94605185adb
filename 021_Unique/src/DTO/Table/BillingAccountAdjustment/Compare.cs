/*
 * Reports whether two BillingAccountAdjustment rows agree on all ten mapped fields, returning
 * false at the first difference.
 */
using Unique.Utilities;

namespace Unique.DTO.Table.BillingAccountAdjustment
{
    public class Compare
    {

        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            var ret = true;

            if (first.GUID != second.GUID) return false;
            if (first.BillingAccountGUID != second.BillingAccountGUID) return false;
            if (first.BilledAssignmentGUID != second.BilledAssignmentGUID) return false;
            if (first.BilledHistoryGUID != second.BilledHistoryGUID) return false;
            // Decimal equality ignores scale, so 5.0m and 5.00m match.
            if (first.AdjustmentAmount != second.AdjustmentAmount) return false;
            // DateTime comparison uses ticks only, so equal times with a different Kind still
            // match.
            if (first.AdjustmentDate != second.AdjustmentDate) return false;
            if (first.TypeOfServiceGUID != second.TypeOfServiceGUID) return false;
            if (first.SiteGUID != second.SiteGUID) return false;
            if (first.OrganizationGUID != second.OrganizationGUID) return false;
            // Strings compare by value and case-sensitively; two nulls match, but null and an
            // empty string do not.
            if (first.Note != second.Note) return false;


            return ret;
        }

    }
}
