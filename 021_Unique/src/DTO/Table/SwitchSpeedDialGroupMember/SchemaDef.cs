/*
 * Lists the SwitchSpeedDialGroupMember table and column names as constants, matching the column
 * strings in this namespace's DTOBasic attributes and SchemaName methods.
 */
namespace Unique.DTO.Table.SwitchSpeedDialGroupMember
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSpeedDialGroupMember";
        public const string FdGUID = "GUID";
        public const string FdSwitchSpeedDialGroupGUID = "SwitchSpeedDialGroupGUID";
        public const string FdPosition = "Position";
        public const string FdNumber = "Number";
        public const string FdName = "Name";
    }
}
