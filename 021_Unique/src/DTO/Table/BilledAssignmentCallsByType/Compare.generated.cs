/*
 * Decides whether two BilledAssignmentCallsByType rows hold equal values in all eight columns
 * compared, and returns false at the first column that differs.
 */
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.BilledAssignmentCallsByType {
    public class Compare {
        
        /// <summary>
        /// The result is true only when every compared column matches. The order of the checks
        /// decides only which difference ends the method first, not the outcome.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if (first.GUID != second.GUID) {
                return false;
            }
            if (first.BilledHistoryGUID != second.BilledHistoryGUID) {
                return false;
            }
            if (first.CallType != second.CallType) {
                return false;
            }
            if (first.TypeOfServiceGUID != second.TypeOfServiceGUID) {
                return false;
            }
            if (first.Cost != second.Cost) {
                return false;
            }
            if (first.CallCount != second.CallCount) {
                return false;
            }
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
