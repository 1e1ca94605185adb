/*
 * Decides whether two BilledAssignmentCallsByExtension rows hold equal values in all seven
 * columns, and returns false at the first difference.
 */
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.BilledAssignmentCallsByExtension {
    public class Compare {
        
        /// <summary>
        /// A null argument throws NullReferenceException at the first property read, before any
        /// column is compared.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if (first.GUID != second.GUID) {
                return false;
            }
            if (first.BilledHistoryGUID != second.BilledHistoryGUID) {
                return false;
            }
            // String != compares ordinally and is case-sensitive. Two null directory numbers count
            // as equal.
            if (first.DirectoryNumber != second.DirectoryNumber) {
                return false;
            }
            if (first.Cost != second.Cost) {
                return false;
            }
            // For nullable counts, null equals null, but null never equals a value, not even 0.
            if (first.CallCount != second.CallCount) {
                return false;
            }
            // Two NaN minute totals count as different, so such rows never match.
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
