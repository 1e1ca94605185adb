/*
 * Lists the SwitchSyncLog table name and each of its column names as constants, which must stay
 * equal to the Column attributes on DTOBasic.
 */
namespace Unique.DTO.Table.SwitchSyncLog
{
    public class SchemaDef
    {
        /// <summary>
        /// Const values are compiled into every caller, so changing one requires rebuilding the
        /// assemblies that use it.
        /// </summary>
        public const string TableOrViewName = "SwitchSyncLog";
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
