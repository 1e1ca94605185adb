/*
 * Two DeleteRefDataChangeAssoc rows match only when both parts of their composite key are equal.
 */
namespace Unique.DTO.Table.DeleteRefDataChangeAssoc {
	public class Compare {

		public static bool IsMatch( DTOBasic first, DTOBasic second ) {

			if ( first.DeleteRefGUID != second.DeleteRefGUID ) { 
				return false;
			}

			if ( first.SystemDataChangeGUID != second.SystemDataChangeGUID ) { 
				return false;
			}

			return true;
		}
	}
}
