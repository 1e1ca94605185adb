/*
 * Compile-time constants for the ProfileFieldRequired table and its six column names; unlike
 * ProfileDisplayField, TableName and FieldName are stored without underscores.
 */
namespace Unique.DTO.Table.ProfileFieldRequired
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ProfileFieldRequired";
        public const string FdGUID = "GUID";
        public const string FdProfileGUID = "ProfileGUID";
        public const string FdTableName = "TableName";
        public const string FdFieldName = "FieldName";
        public const string FdRequired = "Required";
        public const string FdVersionStamp = "VersionStamp";
    }
}
