/*
 * Constant table and column names for SwitchSyncScheduleMain. The four sync flags use underscored
 * names such as "Sync_On_Demand", while the GUID and Description columns do not.
 */
namespace Unique.DTO.Table.SwitchSyncScheduleMain
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSyncScheduleMain";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSyncSchedule = "Sync_Schedule";
        public const string FdSyncOnDemand = "Sync_On_Demand";
        public const string FdSyncLocalChange = "Sync_Local_Change";
        public const string FdSyncSwitchChange = "Sync_Switch_Change";
        public const string FdDescription = "Description";
    }
}
