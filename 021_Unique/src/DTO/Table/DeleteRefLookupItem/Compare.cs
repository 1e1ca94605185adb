/*
 * Matches two DeleteRefLookupItem rows on their two key columns and TableName; VersionStamp is
 * left out of the comparison.
 */
namespace Unique.DTO.Table.DeleteRefLookupItem {
	public class Compare {

		public static bool IsMatch( DTOBasic first, DTOBasic second ) {

			if ( first.DeleteRefGUID != second.DeleteRefGUID ) { 
				return false;
			}

			if ( first.RecordGUID != second.RecordGUID ) { 
				return false;
			}

			if ( first.TableName != second.TableName ) { 
				return false;
			}

			return true;
		}
	}
}
