/*
 * Decides whether two BilledAssignmentCallChargeDetail rows hold equal values in all four columns,
 * key included, and returns false at the first column that differs.
 */
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.BilledAssignmentCallChargeDetail {
    public class Compare {
        
        /// <summary>
        /// A null argument throws NullReferenceException at the first property read. Cost compares
        /// numerically, so 5.0m matches 5.00m.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if (first.CallRecordGUID != second.CallRecordGUID) {
                return false;
            }
            if (first.BilledHistoryGUID != second.BilledHistoryGUID) {
                return false;
            }
            if (first.Cost != second.Cost) {
                return false;
            }
            if (first.MissionFundedCost != second.MissionFundedCost) {
                return false;
            }
            return true;
        }
    }
}
