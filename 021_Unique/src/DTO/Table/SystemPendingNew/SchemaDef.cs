
/*
 * Defines the SystemPendingNew table name and nine column names as constants for the DTO's
 * attributes. Const values are compiled into each user, so a rename needs dependants rebuilt.
 */
namespace Unique.DTO.Table.SystemPendingNew
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SystemPendingNew";
        public const string FdGUID                         = "GUID";
        public const string FdSystemNewRecordReferenceGUID = "SystemNewRecordReferenceGUID";
        public const string FdSchemaKey                    = "SchemaKey";
        public const string FdFieldName                    = "FieldName";
        public const string FdValue                        = "Value";
        /// <summary>
        /// The column is "Raw_Value", while the DTO property is RawValue.
        /// </summary>
        public const string FdRawValue                     = "Raw_Value";
        public const string FdLastModifiedDateTime         = "LastModifiedDateTime";
        public const string FdCellError                    = "CellError";
        public const string FdVersionStamp                 = "VersionStamp";
    }
}
