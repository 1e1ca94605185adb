/*
 * Names the SwitchSyncLog_EWSD table and its eleven columns, given both as an ordered Fields array
 * and as Field constants whose values equal their names.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncLog_EWSD
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncLog_EWSD";

		/// <summary>
		/// The list matches SwitchSyncLog name for name and in order. A column added to one table
		/// is not reflected here unless it is added by hand.
		/// </summary>
		public static readonly string[] Fields = {"GUID", "SwitchGUID", "SwitchType", "SyncType", "RequestID", "SyncStatus", "SyncDetails", "Date_Time", "RecordsOutofSync", "SyncProjectGUID", "Sync_Parameters"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string SwitchType = "SwitchType";
			public const string SyncType = "SyncType";
			public const string RequestID = "RequestID";
			public const string SyncStatus = "SyncStatus";
			public const string SyncDetails = "SyncDetails";
			public const string Date_Time = "Date_Time";
			public const string RecordsOutofSync = "RecordsOutofSync";
			public const string SyncProjectGUID = "SyncProjectGUID";
			public const string Sync_Parameters = "Sync_Parameters";
		}

		#endregion
	}
}
