/*
 * Tells whether two DaysOff rows agree on GUID and DayOff; a null argument throws.
 */
namespace Unique.DTO.Table.DaysOff {
	public class Compare {

		public static bool IsMatch( DTOBasic first, DTOBasic second ) {

			if ( first.GUID != second.GUID ) { 
				return false;
			}

			if ( first.DayOff != second.DayOff ) { 
				return false;
			}

			return true;
		}
	}
}
