/*
 * Holds the SwitchSyncScheduleDetail table name and its ten columns: start time, month, day of
 * month, day of week, week of month, a skip count, and start and end dates.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncScheduleDetail
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncScheduleDetail";

		public static readonly string[] Fields = {"GUID", "SwitchSyncScheduleMainGUID", "Scheduled_Start_Time", "Scheduled_Month", "Scheduled_Day_of_Month", "Scheduled_Day_of_Week", "Scheduled_Week_of_Month", "Recurrence_Skip_Count", "Initial_Start_Date", "End_By_Date"};

		public static class Field
		{
			public const string GUID = "GUID";
			/// <summary>
			/// SwitchSyncScheduleMainGUID is named after the SwitchSyncScheduleMain table, which
			/// has its own constants class with a GUID column.
			/// </summary>
			public const string SwitchSyncScheduleMainGUID = "SwitchSyncScheduleMainGUID";
			public const string Scheduled_Start_Time = "Scheduled_Start_Time";
			public const string Scheduled_Month = "Scheduled_Month";
			public const string Scheduled_Day_of_Month = "Scheduled_Day_of_Month";
			public const string Scheduled_Day_of_Week = "Scheduled_Day_of_Week";
			public const string Scheduled_Week_of_Month = "Scheduled_Week_of_Month";
			public const string Recurrence_Skip_Count = "Recurrence_Skip_Count";
			public const string Initial_Start_Date = "Initial_Start_Date";
			public const string End_By_Date = "End_By_Date";
		}

		#endregion
	}
}
