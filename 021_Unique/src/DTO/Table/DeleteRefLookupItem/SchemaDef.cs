/*
 * DeleteRefLookupItem table and column names, including the version column, as compile-time
 * constants.
 */
namespace Unique.DTO.Table.DeleteRefLookupItem {

	public class SchemaDef {
		public const string TableOrViewName = "DeleteRefLookupItem";
		public const string FdDeleteRefGUID = "DeleteRefGUID";
		public const string FdRecordGUID = "RecordGUID";
		public const string FdTableName = "TableName";
		public const string FdVersionStamp = "VersionStamp";
	}

}
