/*
 * Holds the SwitchSyncHistoryChangeAssoc table name and its three columns: its own GUID, plus
 * SystemDataChangeGUID and SwitchSyncHistoryGUID. SwitchSyncRequest and
 * SwitchSyncScheduleLastRuntime use the same name for their history column.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncHistoryChangeAssoc
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncHistoryChangeAssoc";

		public static readonly string[] Fields = {"GUID", "SystemDataChangeGUID", "SwitchSyncHistoryGUID"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SystemDataChangeGUID = "SystemDataChangeGUID";
			public const string SwitchSyncHistoryGUID = "SwitchSyncHistoryGUID";
		}

		#endregion
	}
}
