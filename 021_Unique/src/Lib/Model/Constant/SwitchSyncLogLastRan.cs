/*
 * Holds the SwitchSyncLogLastRan table name and its three columns, GUID, SyncProjectGUID and
 * SyncStatus, both as an array and as named constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncLogLastRan
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncLogLastRan";

		public static readonly string[] Fields = {"GUID", "SyncProjectGUID", "SyncStatus"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SyncProjectGUID = "SyncProjectGUID";
			public const string SyncStatus = "SyncStatus";
		}

		#endregion
	}
}
