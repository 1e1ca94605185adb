/*
 * Holds the SwitchSpeedDialGroupDataSync table name and its column names as compile-time
 * constants, so callers can refer to columns without literal strings. Each value is the database
 * spelling, which can differ from the constant name; for example, FdProcessingState is
 * "Processing_State".
 */
namespace Unique.DTO.Table.SwitchSpeedDialGroupDataSync
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSpeedDialGroupDataSync";
        public const string FdGUID = "GUID";
        public const string FdSyncProjectGUID = "SyncProjectGUID";
        public const string FdProcessingState = "Processing_State";
        public const string FdRecordState = "Record_State";
        public const string FdStatus = "Status";
        /// <summary>
        /// From here on, the columns come in pairs: a plain column and one with the _CAIRS suffix.
        /// GUID, SyncProjectGUID, the two state columns and Status have no such partner.
        /// </summary>
        public const string FdSwitchSpeedDialGroupGUID = "SwitchSpeedDialGroupGUID";
        public const string FdSwitchSpeedDialGroupGUIDCAIRS = "SwitchSpeedDialGroupGUID_CAIRS";
        public const string FdBeginRange = "Begin_Range";
        public const string FdBeginRangeCAIRS = "Begin_Range_CAIRS";
        public const string FdEndRange = "End_Range";
        public const string FdEndRangeCAIRS = "End_Range_CAIRS";
        public const string FdSwitchSpeedDialGroupMemberGUID = "SwitchSpeedDialGroupMemberGUID";
        public const string FdSwitchSpeedDialGroupMemberGUIDCAIRS = "SwitchSpeedDialGroupMemberGUID_CAIRS";
        public const string FdPosition = "Position";
        public const string FdPositionCAIRS = "Position_CAIRS";
        public const string FdNumber = "Number";
        public const string FdNumberCAIRS = "Number_CAIRS";
        public const string FdName = "Name";
        public const string FdNameCAIRS = "Name_CAIRS";
    }
}
