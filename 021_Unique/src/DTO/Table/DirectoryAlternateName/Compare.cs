/*
 * Two DirectoryAlternateName rows match when GUID, DirectoryMainGUID and AlternateName are equal;
 * the string comparison is ordinal and case-sensitive.
 */
namespace Unique.DTO.Table.DirectoryAlternateName {
	public class Compare {

		public static bool IsMatch( DTOBasic first, DTOBasic second ) {

			if ( first.GUID != second.GUID ) { 
				return false;
			}

			if ( first.DirectoryMainGUID != second.DirectoryMainGUID ) { 
				return false;
			}

			if ( first.AlternateName != second.AlternateName ) { 
				return false;
			}

			return true;
		}
	}
}
