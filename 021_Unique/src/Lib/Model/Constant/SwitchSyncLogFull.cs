/*
 * Holds the SwitchSyncLogFull table name and its ten columns. These repeat most SwitchSyncLog
 * columns, drop SwitchType, RequestID and SyncProjectGUID, and add NotificationMessage and
 * ErrorMesssage.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncLogFull
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncLogFull";

		public static readonly string[] Fields = {"GUID", "SwitchGUID", "SyncType", "SyncStatus", "SyncDetails", "NotificationMessage", "ErrorMesssage", "Sync_Parameters", "Date_Time", "RecordsOutofSync"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string SyncType = "SyncType";
			public const string SyncStatus = "SyncStatus";
			public const string SyncDetails = "SyncDetails";
			public const string NotificationMessage = "NotificationMessage";
			/// <summary>
			/// The constant and its value both spell ErrorMesssage with three s, so any lookup by
			/// literal name must use that exact spelling.
			/// </summary>
			public const string ErrorMesssage = "ErrorMesssage";
			public const string Sync_Parameters = "Sync_Parameters";
			public const string Date_Time = "Date_Time";
			public const string RecordsOutofSync = "RecordsOutofSync";
		}

		#endregion
	}
}
