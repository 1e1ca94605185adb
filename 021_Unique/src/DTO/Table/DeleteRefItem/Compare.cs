/*
 * Compares two DeleteRefItem rows field by field, returning false at the first mismatch.
 * VersionStamp is not compared, so rows that differ only in version still match.
 */
namespace Unique.DTO.Table.DeleteRefItem {
	public class Compare {

		public static bool IsMatch( DTOBasic first, DTOBasic second ) {

			if ( first.GUID != second.GUID ) { 
				return false;
			}

			if ( first.DeleteRefGUID != second.DeleteRefGUID ) { 
				return false;
			}

			if ( first.RecordGUID != second.RecordGUID ) { 
				return false;
			}

			// AssociationGUID is nullable: two nulls match.
			if ( first.AssociationGUID != second.AssociationGUID ) { 
				return false;
			}

			if ( first.TableName != second.TableName ) { 
				return false;
			}

			if ( first.DeleteSource != second.DeleteSource ) { 
				return false;
			}

			if ( first.Disconnect != second.Disconnect ) { 
				return false;
			}

			if ( first.FieldToDisconnect != second.FieldToDisconnect ) { 
				return false;
			}

			return true;
		}
	}
}
