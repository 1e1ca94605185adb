/*
 * Compares two DirectoryLineListings rows over all six columns, returning false at the first
 * difference; a null SubscriberGUID matches only another null.
 */
namespace Unique.DTO.Table.DirectoryLineListings {
	public class Compare {

		public static bool IsMatch( DTOBasic first, DTOBasic second ) {

			if ( first.GUID != second.GUID ) { 
				return false;
			}

			if ( first.DirectoryLineGUID != second.DirectoryLineGUID ) { 
				return false;
			}

			if ( first.SubscriberGUID != second.SubscriberGUID ) { 
				return false;
			}

			if ( first.JobDescription != second.JobDescription ) { 
				return false;
			}

			// Published is a byte, so any two different numbers fail the match.
			if ( first.Published != second.Published ) { 
				return false;
			}

			if ( first.Room != second.Room ) { 
				return false;
			}

			return true;
		}
	}
}
