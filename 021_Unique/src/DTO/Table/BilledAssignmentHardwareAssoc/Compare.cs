/*
 * Treats two hardware association rows as equal only when both of their GUID properties match; a
 * null argument throws NullReferenceException.
 */
namespace Unique.DTO.Table.BilledAssignmentHardwareAssoc  {
    public class Compare {

        static public bool IsMatch(DTOBasic first, DTOBasic second) {

            if (first.BilledAssignmentGUID != second.BilledAssignmentGUID) { return false; }

            if (first.HardwareGUID != second.HardwareGUID) { return false; }

            return true;
        }
    }
}
