/*
 * Returns DeleteRefLookupItem column names at run time; with includeTableName true each is
 * prefixed, so FnRecordGUID(true) yields "DeleteRefLookupItem.RecordGUID" and FnRecordGUID()
 * yields "RecordGUID".
 */
namespace Unique.DTO.Table.DeleteRefLookupItem {

	public class SchemaName {

		public string TableOrViewName() { return "DeleteRefLookupItem"; }

		/// <summary>
		/// The strings equal the SchemaDef constants, so a renamed column needs both classes
		/// changed.
		/// </summary>
		public string FnDeleteRefGUID( bool includeTableName = false ) { 
			var result = "DeleteRefGUID";

			if ( includeTableName ) {
				result = "DeleteRefLookupItem." + result;
			}

			return result;
		}

		public string FnRecordGUID( bool includeTableName = false ) { 
			var result = "RecordGUID";

			if ( includeTableName ) {
				result = "DeleteRefLookupItem." + result;
			}

			return result;
		}

		public string FnTableName( bool includeTableName = false ) { 
			var result = "TableName";

			if ( includeTableName ) {
				result = "DeleteRefLookupItem." + result;
			}

			return result;
		}

		public string FnVersionStamp( bool includeTableName = false ) { 
			var result = "VersionStamp";

			if ( includeTableName ) {
				result = "DeleteRefLookupItem." + result;
			}

			return result;
		}

	}
}
