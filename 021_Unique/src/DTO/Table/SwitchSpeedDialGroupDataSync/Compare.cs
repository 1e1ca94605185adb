/*
 * Reports whether two SwitchSpeedDialGroupDataSync records hold equal values in all nineteen
 * properties of DTOBasic, returning false at the first difference.
 */
namespace Unique.DTO.Table.SwitchSpeedDialGroupDataSync
{
    public class Compare
    {
        /// <summary>
        /// Each plain value and its CAIRS counterpart are compared across the two records
        /// separately; a record's plain value is never compared with its own CAIRS value. For the
        /// nullable Guid? and byte? fields, != treats two nulls as equal and treats a null against
        /// a value as different, so a Position of null against 0 is a mismatch. Strings are
        /// compared by ordinal value, and a null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SyncProjectGUID != second.SyncProjectGUID) return false;
            if (first.ProcessingState != second.ProcessingState) return false;
            if (first.RecordState != second.RecordState) return false;
            if (first.Status != second.Status) return false;
            if (first.SwitchSpeedDialGroupGUID != second.SwitchSpeedDialGroupGUID) return false;
            if (first.SwitchSpeedDialGroupGUIDCAIRS != second.SwitchSpeedDialGroupGUIDCAIRS) return false;
            if (first.BeginRange != second.BeginRange) return false;
            if (first.BeginRangeCAIRS != second.BeginRangeCAIRS) return false;
            if (first.EndRange != second.EndRange) return false;
            if (first.EndRangeCAIRS != second.EndRangeCAIRS) return false;
            if (first.SwitchSpeedDialGroupMemberGUID != second.SwitchSpeedDialGroupMemberGUID) return false;
            if (first.SwitchSpeedDialGroupMemberGUIDCAIRS != second.SwitchSpeedDialGroupMemberGUIDCAIRS) return false;
            if (first.Position != second.Position) return false;
            if (first.PositionCAIRS != second.PositionCAIRS) return false;
            if (first.Number != second.Number) return false;
            if (first.NumberCAIRS != second.NumberCAIRS) return false;
            if (first.Name != second.Name) return false;
            if (first.NameCAIRS != second.NameCAIRS) return false;
            return true;
        }
    }
}
