/*
 * Constant table and column names for SystemRecordReference, including the VersionStamp
 * row-version column that DTOBasic maps and Compare ignores.
 */
namespace Unique.DTO.Table.SystemRecordReference
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SystemRecordReference";
        public const string FdGUID = "GUID";
        public const string FdUserGUID = "UserGUID";
        public const string FdSchemaKey = "SchemaKey";
        public const string FdLookupKey = "LookupKey";
        public const string FdAddSource = "AddSource";
        public const string FdCreateDateTime = "CreateDateTime";
        public const string FdVersionStamp = "VersionStamp";
    }
}
