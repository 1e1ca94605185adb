/*
 * Returns the SwitchSpeedDialGroupDataSync table name and nineteen column names through instance
 * methods, one for each DTOBasic property. Each Fn method returns the bare column name by default
 * and, when includeTableName is true, puts "SwitchSpeedDialGroupDataSync." in front so the name
 * can stand as a qualified reference.
 */
namespace Unique.DTO.Table.SwitchSpeedDialGroupDataSync
{
    public class SchemaName
    {
        /// <summary>
        /// The Fn methods repeat this literal rather than calling TableOrViewName, so a table
        /// rename must touch every method.
        /// </summary>
        public string TableOrViewName()
        {
            return "SwitchSpeedDialGroupDataSync";
        }

        /// <summary>
        /// FnGUID() gives "GUID", and FnGUID(true) gives "SwitchSpeedDialGroupDataSync.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string column = "GUID";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        public string FnSyncProjectGUID(bool includeTableName = false)
        {
            string column = "SyncProjectGUID";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        /// <summary>
        /// The property name drops the underscore: ProcessingState maps to "Processing_State", and
        /// RecordState to "Record_State".
        /// </summary>
        public string FnProcessingState(bool includeTableName = false)
        {
            string column = "Processing_State";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        public string FnRecordState(bool includeTableName = false)
        {
            string column = "Record_State";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        /// <summary>
        /// Status is the only string column without a CAIRS partner; FnStatus(true) gives
        /// "SwitchSpeedDialGroupDataSync.Status".
        /// </summary>
        public string FnStatus(bool includeTableName = false)
        {
            string column = "Status";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        public string FnSwitchSpeedDialGroupGUID(bool includeTableName = false)
        {
            string column = "SwitchSpeedDialGroupGUID";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        /// <summary>
        /// Here only the CAIRS suffix gets an underscore, giving "SwitchSpeedDialGroupGUID_CAIRS",
        /// while the range columns split every word, as in "Begin_Range_CAIRS". Take each name from
        /// its method rather than from a rule.
        /// </summary>
        public string FnSwitchSpeedDialGroupGUIDCAIRS(bool includeTableName = false)
        {
            string column = "SwitchSpeedDialGroupGUID_CAIRS";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        public string FnBeginRange(bool includeTableName = false)
        {
            string column = "Begin_Range";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        /// <summary>
        /// FnBeginRangeCAIRS(true) gives "SwitchSpeedDialGroupDataSync.Begin_Range_CAIRS".
        /// </summary>
        public string FnBeginRangeCAIRS(bool includeTableName = false)
        {
            string column = "Begin_Range_CAIRS";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        public string FnEndRange(bool includeTableName = false)
        {
            string column = "End_Range";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        public string FnEndRangeCAIRS(bool includeTableName = false)
        {
            string column = "End_Range_CAIRS";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        public string FnSwitchSpeedDialGroupMemberGUID(bool includeTableName = false)
        {
            string column = "SwitchSpeedDialGroupMemberGUID";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        /// <summary>
        /// Like the group link, the member link's CAIRS column is
        /// "SwitchSpeedDialGroupMemberGUID_CAIRS", with no underscore inside the GUID part.
        /// </summary>
        public string FnSwitchSpeedDialGroupMemberGUIDCAIRS(bool includeTableName = false)
        {
            string column = "SwitchSpeedDialGroupMemberGUID_CAIRS";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        /// <summary>
        /// Single-word columns keep their property name: FnPosition() gives "Position" and
        /// FnPositionCAIRS() gives "Position_CAIRS".
        /// </summary>
        public string FnPosition(bool includeTableName = false)
        {
            string column = "Position";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        public string FnPositionCAIRS(bool includeTableName = false)
        {
            string column = "Position_CAIRS";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        public string FnNumber(bool includeTableName = false)
        {
            string column = "Number";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        /// <summary>
        /// FnNumberCAIRS(true) gives "SwitchSpeedDialGroupDataSync.Number_CAIRS".
        /// </summary>
        public string FnNumberCAIRS(bool includeTableName = false)
        {
            string column = "Number_CAIRS";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        public string FnName(bool includeTableName = false)
        {
            string column = "Name";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }

        /// <summary>
        /// In the last pair, FnName() gives "Name" and FnNameCAIRS(true) gives
        /// "SwitchSpeedDialGroupDataSync.Name_CAIRS".
        /// </summary>
        public string FnNameCAIRS(bool includeTableName = false)
        {
            string column = "Name_CAIRS";
            if (includeTableName) column = "SwitchSpeedDialGroupDataSync." + column;
            return column;
        }
    }
}
