/*
 * DaysOff table and column names as compile-time string constants.
 */
namespace Unique.DTO.Table.DaysOff {

	public class SchemaDef {
		public const string TableOrViewName = "DaysOff";
		public const string FdGUID = "GUID";
		public const string FdDayOff = "DayOff";
	}

}
