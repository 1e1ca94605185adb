/*
 * Holds the SwitchSync_EWSD_HuntGroup table name and its column names as constants. Because they
 * are const, the strings are copied into each calling assembly at compile time, so changing one
 * means rebuilding those callers.
 */
namespace Unique.DTO.Table.SwitchSyncEWSDHuntGroup
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSync_EWSD_HuntGroup";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdDataSame = "DataSame";
        public const string FdHuntGroupName = "Hunt_Group_Name";
        public const string FdPosition = "Position";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdPortName = "Port_Name";
        public const string FdNotes = "Notes";
    }
}
