/*
 * Names the SwitchSyncRequest table and its ten columns: request and schedule times, SwitchGUID,
 * SyncRecordGUID with SyncRecordTable, a SwitchSyncHistoryGUID, Delete_Record_During_Sync,
 * Sync_Request_Status and RequestedByUserGUID. Fields and Field list them in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncRequest
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncRequest";

		/// <summary>
		/// SyncRecordGUID and SyncRecordTable are listed together, as are the two date-and-time
		/// columns at the start.
		/// </summary>
		public static readonly string[] Fields = {"GUID", "Request_Date_and_Time", "Schedule_Date_and_Time", "SwitchGUID", "SyncRecordGUID", "SyncRecordTable", "SwitchSyncHistoryGUID", "Delete_Record_During_Sync", "Sync_Request_Status", "RequestedByUserGUID"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Request_Date_and_Time = "Request_Date_and_Time";
			public const string Schedule_Date_and_Time = "Schedule_Date_and_Time";
			public const string SwitchGUID = "SwitchGUID";
			public const string SyncRecordGUID = "SyncRecordGUID";
			public const string SyncRecordTable = "SyncRecordTable";
			public const string SwitchSyncHistoryGUID = "SwitchSyncHistoryGUID";
			public const string Delete_Record_During_Sync = "Delete_Record_During_Sync";
			public const string Sync_Request_Status = "Sync_Request_Status";
			public const string RequestedByUserGUID = "RequestedByUserGUID";
		}

		#endregion
	}
}
