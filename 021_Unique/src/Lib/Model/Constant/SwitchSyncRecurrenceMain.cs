/*
 * Holds the SwitchSyncRecurrenceMain table name and its seven columns: a start time, a pattern, a
 * start date and an end-date pair for each SwitchSyncProjectGUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncRecurrenceMain
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncRecurrenceMain";

		/// <summary>
		/// EndDateType and EndDateValue are adjacent, matching their order in Field.
		/// </summary>
		public static readonly string[] Fields = {"GUID", "StartTime", "RecurrencePattern", "StartDate", "EndDateType", "EndDateValue", "SwitchSyncProjectGUID"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string StartTime = "StartTime";
			public const string RecurrencePattern = "RecurrencePattern";
			public const string StartDate = "StartDate";
			public const string EndDateType = "EndDateType";
			public const string EndDateValue = "EndDateValue";
			public const string SwitchSyncProjectGUID = "SwitchSyncProjectGUID";
		}

		#endregion
	}
}
