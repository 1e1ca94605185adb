/*
 * Treats two segment association rows as equal only when BilledAssignmentGUID and SegmentGUID both
 * match; a null argument throws.
 */
namespace Unique.DTO.Table.BilledAssignmentSegmentAssoc  {
    public class Compare {

        static public bool IsMatch(DTOBasic first, DTOBasic second) {

            if (first.BilledAssignmentGUID != second.BilledAssignmentGUID) { return false; }

            if (first.SegmentGUID != second.SegmentGUID) { return false; }

            return true;
        }
    }
}
