/*
 * Decides whether two BilledAssignmentCallsBySiteAndOrganization rows hold equal values in all ten
 * columns, key included, and returns false at the first column that differs.
 */
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.BilledAssignmentCallsBySiteAndOrganization {
    public class Compare {
        
        /// <summary>
        /// A null argument throws NullReferenceException at the first property read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if (first.GUID != second.GUID) {
                return false;
            }
            if (first.BilledHistoryGUID != second.BilledHistoryGUID) {
                return false;
            }
            // SiteGUID, OrgGUID and TypeOfServiceGUID are nullable. Two nulls match, but a null
            // never matches a Guid, not even Guid.Empty.
            if (first.SiteGUID != second.SiteGUID) {
                return false;
            }
            if (first.OrgGUID != second.OrgGUID) {
                return false;
            }
            // String != is ordinal and case-sensitive, so "Local" and "local" differ.
            if (first.CallType != second.CallType) {
                return false;
            }
            if (first.TypeOfServiceGUID != second.TypeOfServiceGUID) {
                return false;
            }
            if (first.TotalCost != second.TotalCost) {
                return false;
            }
            if (first.CallCount != second.CallCount) {
                return false;
            }
            // Two NaN minute totals compare as different, so such rows never match.
            if (first.TotalMinutes != second.TotalMinutes) {
                return false;
            }
            if (first.MissionFundedCost != second.MissionFundedCost) {
                return false;
            }
            return true;
        }
    }
}
