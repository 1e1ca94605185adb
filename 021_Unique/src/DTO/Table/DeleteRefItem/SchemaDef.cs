/*
 * DeleteRefItem table and column names as constants; here each column string equals its property
 * name, including FdVersionStamp for the version column.
 */
namespace Unique.DTO.Table.DeleteRefItem {

	public class SchemaDef {
		public const string TableOrViewName = "DeleteRefItem";
		public const string FdGUID = "GUID";
		public const string FdDeleteRefGUID = "DeleteRefGUID";
		public const string FdRecordGUID = "RecordGUID";
		public const string FdAssociationGUID = "AssociationGUID";
		public const string FdTableName = "TableName";
		public const string FdDeleteSource = "DeleteSource";
		public const string FdVersionStamp = "VersionStamp";
		public const string FdDisconnect = "Disconnect";
		public const string FdFieldToDisconnect = "FieldToDisconnect";
	}

}
