/*
 * Names the SwitchSyncSchedule table and its twenty columns: switch and sync type, start and next
 * run times, interval and count columns, one column per weekday, and four month columns.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncSchedule
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncSchedule";

		/// <summary>
		/// Twenty names in table order. The nested Field class repeats them one constant each, so
		/// both must change together.
		/// </summary>
		public static readonly string[] Fields = {"GUID", "SwitchGUID", "SwitchType", "SyncType", "StartDateTime", "NextDateTime", "RecurrenceInterval", "DailyInterval", "DailyWeeklyMonthlyCount", "Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday", "MonthInterval", "MonthDayNumber", "MonthTheWeekOrder", "MonthTheWeekDayType"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string SwitchType = "SwitchType";
			public const string SyncType = "SyncType";
			public const string StartDateTime = "StartDateTime";
			public const string NextDateTime = "NextDateTime";
			public const string RecurrenceInterval = "RecurrenceInterval";
			public const string DailyInterval = "DailyInterval";
			public const string DailyWeeklyMonthlyCount = "DailyWeeklyMonthlyCount";
			/// <summary>
			/// Seven weekday columns run Sunday through Saturday, each a separate column rather
			/// than one combined value.
			/// </summary>
			public const string Sunday = "Sunday";
			public const string Monday = "Monday";
			public const string Tuesday = "Tuesday";
			public const string Wednesday = "Wednesday";
			public const string Thursday = "Thursday";
			public const string Friday = "Friday";
			public const string Saturday = "Saturday";
			public const string MonthInterval = "MonthInterval";
			public const string MonthDayNumber = "MonthDayNumber";
			public const string MonthTheWeekOrder = "MonthTheWeekOrder";
			public const string MonthTheWeekDayType = "MonthTheWeekDayType";
		}

		#endregion
	}
}
