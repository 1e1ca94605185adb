/*
 * Gives DaysOff column names at run time; passing true prefixes the table name, so FnDayOff(true)
 * returns "DaysOff.DayOff".
 */
namespace Unique.DTO.Table.DaysOff {

	public class SchemaName {

		public string TableOrViewName() { return "DaysOff"; }

		public string FnGUID( bool includeTableName = false ) { 
			var result = "GUID";

			if ( includeTableName ) {
				result = "DaysOff." + result;
			}

			return result;
		}

		public string FnDayOff( bool includeTableName = false ) { 
			var result = "DayOff";

			if ( includeTableName ) {
				result = "DaysOff." + result;
			}

			return result;
		}

	}
}
