/*
 * Holds the SwitchSyncImportLog table name and its six columns, recording per switch a SyncType,
 * Date_Time, User_Name and DataImported value. The Fields array order matches the Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncImportLog
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncImportLog";

		public static readonly string[] Fields = {"GUID", "SwitchGUID", "SyncType", "Date_Time", "User_Name", "DataImported"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string SyncType = "SyncType";
			public const string Date_Time = "Date_Time";
			public const string User_Name = "User_Name";
			public const string DataImported = "DataImported";
		}

		#endregion
	}
}
