
/*
 * Defines the SystemPendingEdit table name and ten column names as constants for the DTO's
 * attribute arguments. Because they are const, other assemblies compile the values in, so a rename
 * needs those assemblies rebuilt.
 */
namespace Unique.DTO.Table.SystemPendingEdit
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SystemPendingEdit";
        public const string FdGUID                   = "GUID";
        public const string FdUserGUID               = "UserGUID";
        public const string FdSystemRecordReferenceGUID = "SystemRecordReferenceGUID";
        public const string FdRootGUID               = "RootGUID";
        public const string FdFieldName              = "FieldName";
        public const string FdLastModifiedDateTime   = "LastModifiedDateTime";
        public const string FdJSONData               = "JSONData";
        public const string FdSystemBulkEditGUID     = "SystemBulkEditGUID";
        public const string FdCellError              = "CellError";
        /// <summary>
        /// The NPoco VersionColumn attribute on the DTO repeats this name as a literal.
        /// </summary>
        public const string FdVersionStamp           = "VersionStamp";
    }
}
