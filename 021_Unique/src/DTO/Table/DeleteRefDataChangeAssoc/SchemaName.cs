/*
 * Returns DeleteRefDataChangeAssoc key column names, optionally table-qualified:
 * FnDeleteRefGUID(true) yields "DeleteRefDataChangeAssoc.DeleteRefGUID", while the default yields
 * "DeleteRefGUID".
 */
namespace Unique.DTO.Table.DeleteRefDataChangeAssoc {

	public class SchemaName {

		/// <summary>
		/// Same value as SchemaDef.TableOrViewName, but as a method it needs an instance.
		/// </summary>
		public string TableOrViewName() { return "DeleteRefDataChangeAssoc"; }

		public string FnDeleteRefGUID( bool includeTableName = false ) { 
			var result = "DeleteRefGUID";

			if ( includeTableName ) {
				result = "DeleteRefDataChangeAssoc." + result;
			}

			return result;
		}

		public string FnSystemDataChangeGUID( bool includeTableName = false ) { 
			var result = "SystemDataChangeGUID";

			if ( includeTableName ) {
				result = "DeleteRefDataChangeAssoc." + result;
			}

			return result;
		}

	}
}
