/*
 * Holds the SwitchSyncLog_EWSD table name and its column names as constants. The columns are the
 * same as those of SwitchSyncLog, and only the table name differs.
 */
namespace Unique.DTO.Table.SwitchSyncLogEWSD
{
    public class SchemaDef
    {
        /// <summary>
        /// Qualified names carry this underscored table name, for example SwitchSyncLog_EWSD.GUID.
        /// </summary>
        public const string TableOrViewName = "SwitchSyncLog_EWSD";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSwitchType = "SwitchType";
        public const string FdSyncType = "SyncType";
        public const string FdRequestID = "RequestID";
        public const string FdSyncStatus = "SyncStatus";
        public const string FdSyncDetails = "SyncDetails";
        public const string FdDateTime = "Date_Time";
        public const string FdRecordsOutofSync = "RecordsOutofSync";
        public const string FdSyncProjectGUID = "SyncProjectGUID";
        public const string FdSyncParameters = "Sync_Parameters";
    }
}
