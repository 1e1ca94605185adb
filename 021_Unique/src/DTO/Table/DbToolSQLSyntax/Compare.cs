/*
 * Reports whether two DbToolSQLSyntax rows hold equal values in all eight mapped fields, stopping
 * at the first difference.
 */
namespace Unique.DTO.Table.DbToolSQLSyntax {
	public class Compare {

		public static bool IsMatch( DTOBasic first, DTOBasic second ) {

			if ( first.GUID != second.GUID ) { 
				return false;
			}

			// Nullable GUIDs match when both are null; null against any value is a mismatch.
			if ( first.MetaFileImportGUID != second.MetaFileImportGUID ) { 
				return false;
			}

			if ( first.Status != second.Status ) { 
				return false;
			}

			if ( first.QueryType != second.QueryType ) { 
				return false;
			}

			if ( first.Instance != second.Instance ) { 
				return false;
			}

			if ( first.RunOrder != second.RunOrder ) { 
				return false;
			}

			if ( first.Syntax != second.Syntax ) { 
				return false;
			}

			if ( first.Message != second.Message ) { 
				return false;
			}

			return true;
		}
	}
}
