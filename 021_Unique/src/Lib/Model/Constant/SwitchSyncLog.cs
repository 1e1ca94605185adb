/*
 * Holds the SwitchSyncLog table name and its eleven columns, as an ordered Fields array and as one
 * Field constant per column, each constant's value equal to its name.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncLog
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncLog";

		/// <summary>
		/// SwitchSyncLog_EWSD lists these same eleven names in the same order, so the two tables
		/// share one column layout by name.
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
