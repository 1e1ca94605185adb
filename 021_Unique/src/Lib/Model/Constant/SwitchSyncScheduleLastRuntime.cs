/*
 * Holds the SwitchSyncScheduleLastRuntime table name and its four columns, pairing a
 * SwitchSyncScheduleGUID with a Start_Date_and_Time and a SwitchSyncHistoryGUID. Fields and Field
 * list them in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncScheduleLastRuntime
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncScheduleLastRuntime";

		public static readonly string[] Fields = {"GUID", "SwitchSyncScheduleGUID", "Start_Date_and_Time", "SwitchSyncHistoryGUID"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchSyncScheduleGUID = "SwitchSyncScheduleGUID";
			public const string Start_Date_and_Time = "Start_Date_and_Time";
			public const string SwitchSyncHistoryGUID = "SwitchSyncHistoryGUID";
		}

		#endregion
	}
}
