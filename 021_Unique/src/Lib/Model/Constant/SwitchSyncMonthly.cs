/*
 * Holds the SwitchSyncMonthly table name and its eight columns, which sit beside a RequestMainGUID
 * just as SwitchSyncDaily's columns do.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncMonthly
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncMonthly";

		/// <summary>
		/// After MonthOption come two groups: DayOfTheMonth with EveryMonthsOnDayOfTheMonth, then
		/// NthWeekDay and DayOfTheWeek with EveryMonthsOnNthDayOfSomeMonth.
		/// </summary>
		public static readonly string[] Fields = {"GUID", "RequestMainGUID", "MonthOption", "DayOfTheMonth", "EveryMonthsOnDayOfTheMonth", "NthWeekDay", "DayOfTheWeek", "EveryMonthsOnNthDayOfSomeMonth"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string RequestMainGUID = "RequestMainGUID";
			public const string MonthOption = "MonthOption";
			public const string DayOfTheMonth = "DayOfTheMonth";
			public const string EveryMonthsOnDayOfTheMonth = "EveryMonthsOnDayOfTheMonth";
			public const string NthWeekDay = "NthWeekDay";
			public const string DayOfTheWeek = "DayOfTheWeek";
			public const string EveryMonthsOnNthDayOfSomeMonth = "EveryMonthsOnNthDayOfSomeMonth";
		}

		#endregion
	}
}
