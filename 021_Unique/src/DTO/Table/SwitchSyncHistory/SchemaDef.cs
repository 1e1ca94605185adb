/*
 * Lists the SwitchSyncHistory table name and each column name as constants, which must stay equal
 * to the Column attributes on DTOBasic.
 */
namespace Unique.DTO.Table.SwitchSyncHistory
{
    public class SchemaDef
    {
        /// <summary>
        /// Const values are compiled into every caller, so changing one means rebuilding the
        /// assemblies that use it.
        /// </summary>
        public const string TableOrViewName = "SwitchSyncHistory";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdStartDate = "Start_Date";
        public const string FdEndDate = "End_Date";
        public const string FdStatusValue = "Status_Value";
        public const string FdStatusMessage = "Status_Message";
        public const string FdSyncScope = "Sync_Scope";
        public const string FdSyncLocalChanges = "Sync_Local_Changes";
        public const string FdSyncSwitchChanges = "Sync_Switch_Changes";
    }
}
