/*
 * Holds the SwitchSyncRequest table name and its column names as constants, which SchemaName reads
 * to build its column names.
 */
namespace Unique.DTO.Table.SwitchSyncRequest
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSyncRequest";
        public const string FdGUID = "GUID";
        /// <summary>
        /// Column values use underscores, as in Request_Date_and_Time, while the constant names
        /// drop them, as in FdRequestDateandTime.
        /// </summary>
        public const string FdRequestDateandTime = "Request_Date_and_Time";
        public const string FdScheduleDateandTime = "Schedule_Date_and_Time";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSyncRecordGUID = "SyncRecordGUID";
        public const string FdSyncRecordTable = "SyncRecordTable";
        public const string FdSwitchSyncHistoryGUID = "SwitchSyncHistoryGUID";
        public const string FdDeleteRecordDuringSync = "Delete_Record_During_Sync";
        public const string FdSyncRequestStatus = "Sync_Request_Status";
        public const string FdRequestedByUserGUID = "RequestedByUserGUID";
    }
}
