/*
 * Constant table and column names for SystemDataChange. They include VersionStamp, which the row
 * comparison in Compare leaves out; none of these names use underscores.
 */
namespace Unique.DTO.Table.SystemDataChange
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SystemDataChange";
        public const string FdGUID = "GUID";
        public const string FdSystemRecordReferenceGUID = "SystemRecordReferenceGUID";
        public const string FdUserGUID = "UserGUID";
        public const string FdActivityDateTime = "ActivityDateTime";
        public const string FdChangeType = "ChangeType";
        public const string FdChangeSource = "ChangeSource";
        public const string FdChangeStatus = "ChangeStatus";
        public const string FdVersionStamp = "VersionStamp";
    }
}
