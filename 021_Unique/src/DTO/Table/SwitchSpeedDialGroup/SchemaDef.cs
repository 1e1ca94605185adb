/*
 * Constants for the SwitchSpeedDialGroup table name and its five column names, matching the Column
 * attributes on DTOBasic.
 */
namespace Unique.DTO.Table.SwitchSpeedDialGroup
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSpeedDialGroup";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdGroupNumber = "GroupNumber";
        public const string FdBeginRange = "Begin_Range";
        public const string FdEndRange = "End_Range";
    }
}
