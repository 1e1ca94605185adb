/*
 * Gives DeleteRefItem column names at run time, optionally prefixed with "DeleteRefItem." for use
 * in queries that join tables; the strings equal the SchemaDef constants.
 */
namespace Unique.DTO.Table.DeleteRefItem {

	public class SchemaName {

		public string TableOrViewName() { return "DeleteRefItem"; }

		/// <summary>
		/// FnGUID() returns "GUID"; FnGUID(true) returns "DeleteRefItem.GUID". Each method below
		/// applies the same rule to its own column.
		/// </summary>
		public string FnGUID( bool includeTableName = false ) { 
			var result = "GUID";

			if ( includeTableName ) {
				result = "DeleteRefItem." + result;
			}

			return result;
		}

		public string FnDeleteRefGUID( bool includeTableName = false ) { 
			var result = "DeleteRefGUID";

			if ( includeTableName ) {
				result = "DeleteRefItem." + result;
			}

			return result;
		}

		public string FnRecordGUID( bool includeTableName = false ) { 
			var result = "RecordGUID";

			if ( includeTableName ) {
				result = "DeleteRefItem." + result;
			}

			return result;
		}

		public string FnAssociationGUID( bool includeTableName = false ) { 
			var result = "AssociationGUID";

			if ( includeTableName ) {
				result = "DeleteRefItem." + result;
			}

			return result;
		}

		/// <summary>
		/// The column is literally named TableName, so FnTableName(true) gives
		/// "DeleteRefItem.TableName"; the includeTableName parameter is unrelated to this column.
		/// </summary>
		public string FnTableName( bool includeTableName = false ) { 
			var result = "TableName";

			if ( includeTableName ) {
				result = "DeleteRefItem." + result;
			}

			return result;
		}

		public string FnDeleteSource( bool includeTableName = false ) { 
			var result = "DeleteSource";

			if ( includeTableName ) {
				result = "DeleteRefItem." + result;
			}

			return result;
		}

		/// <summary>
		/// Returns the row-version column name; the DTO marks this column NotUpdateable, unlike the
		/// others.
		/// </summary>
		public string FnVersionStamp( bool includeTableName = false ) { 
			var result = "VersionStamp";

			if ( includeTableName ) {
				result = "DeleteRefItem." + result;
			}

			return result;
		}

		public string FnDisconnect( bool includeTableName = false ) { 
			var result = "Disconnect";

			if ( includeTableName ) {
				result = "DeleteRefItem." + result;
			}

			return result;
		}

		public string FnFieldToDisconnect( bool includeTableName = false ) { 
			var result = "FieldToDisconnect";

			if ( includeTableName ) {
				result = "DeleteRefItem." + result;
			}

			return result;
		}

	}
}
