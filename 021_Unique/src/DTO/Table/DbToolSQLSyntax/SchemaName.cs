/*
 * Supplies DbToolSQLSyntax column names at run time, each optionally prefixed with the table name
 * to qualify it in joined queries; the strings equal the SchemaDef constants.
 */
namespace Unique.DTO.Table.DbToolSQLSyntax {

	public class SchemaName {

		public string TableOrViewName() { return "DbToolSQLSyntax"; }

		/// <summary>
		/// FnGUID() gives "GUID"; FnGUID(true) gives "DbToolSQLSyntax.GUID". The other methods
		/// follow the same rule.
		/// </summary>
		public string FnGUID( bool includeTableName = false ) { 
			var result = "GUID";

			if ( includeTableName ) {
				result = "DbToolSQLSyntax." + result;
			}

			return result;
		}

		public string FnMetaFileImportGUID( bool includeTableName = false ) { 
			var result = "MetaFileImportGUID";

			if ( includeTableName ) {
				result = "DbToolSQLSyntax." + result;
			}

			return result;
		}

		public string FnStatus( bool includeTableName = false ) { 
			var result = "Status";

			if ( includeTableName ) {
				result = "DbToolSQLSyntax." + result;
			}

			return result;
		}

		/// <summary>
		/// Returns "Query_Type", the stored spelling, not the property name QueryType.
		/// </summary>
		public string FnQueryType( bool includeTableName = false ) { 
			var result = "Query_Type";

			if ( includeTableName ) {
				result = "DbToolSQLSyntax." + result;
			}

			return result;
		}

		public string FnInstance( bool includeTableName = false ) { 
			var result = "Instance";

			if ( includeTableName ) {
				result = "DbToolSQLSyntax." + result;
			}

			return result;
		}

		/// <summary>
		/// Returns "RunOrder" with no underscore, unlike Query_Type above; copy the exact column
		/// spelling when adding methods.
		/// </summary>
		public string FnRunOrder( bool includeTableName = false ) { 
			var result = "RunOrder";

			if ( includeTableName ) {
				result = "DbToolSQLSyntax." + result;
			}

			return result;
		}

		public string FnSyntax( bool includeTableName = false ) { 
			var result = "Syntax";

			if ( includeTableName ) {
				result = "DbToolSQLSyntax." + result;
			}

			return result;
		}

		public string FnMessage( bool includeTableName = false ) { 
			var result = "Message";

			if ( includeTableName ) {
				result = "DbToolSQLSyntax." + result;
			}

			return result;
		}

	}
}
