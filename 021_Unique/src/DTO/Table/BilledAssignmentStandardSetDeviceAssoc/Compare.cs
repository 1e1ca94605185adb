/*
 * Matches two standard-set device association rows by checking BilledAssignmentGUID, then
 * StandardSetGUID; the first difference returns false and a null argument throws.
 */
namespace Unique.DTO.Table.BilledAssignmentStandardSetDeviceAssoc  {
    public class Compare {

        static public bool IsMatch(DTOBasic first, DTOBasic second) {

            if (first.BilledAssignmentGUID != second.BilledAssignmentGUID) { return false; }

            if (first.StandardSetGUID != second.StandardSetGUID) { return false; }

            return true;
        }
    }
}
