/*
 * Maps the class name to the table SwitchSyncLogDetails, which ends in s, and lists its three
 * columns. It has no GUID column, only SwitchSyncLogGUID, Time_of_Message and Details.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncLogDetail
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncLogDetails";

		public static readonly string[] Fields = {"SwitchSyncLogGUID", "Time_of_Message", "Details"};

		public static class Field
		{
			public const string SwitchSyncLogGUID = "SwitchSyncLogGUID";
			public const string Time_of_Message = "Time_of_Message";
			public const string Details = "Details";
		}

		#endregion
	}
}
