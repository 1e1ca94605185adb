/*
 * Produces SwitchSyncScheduleMain column names at run time, bare by default or prefixed with
 * "SwitchSyncScheduleMain." when the flag is true. Query passes this type and DTOBasic to
 * InstanceTableQuery as its type arguments. The literals repeat SchemaDef's values for the same
 * table, so a rename must be made in both.
 */
namespace Unique.DTO.Table.SwitchSyncScheduleMain
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SwitchSyncScheduleMain";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
            {
                name = "SwitchSyncScheduleMain." + name;
            }

            return name;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string name = "SwitchGUID";
            if (includeTableName)
            {
                name = "SwitchSyncScheduleMain." + name;
            }

            return name;
        }

        /// <summary>
        /// FnSyncSchedule(true) yields "SwitchSyncScheduleMain.Sync_Schedule"; the prefix is joined
        /// with a plain dot, and no quoting is added.
        /// </summary>
        public string FnSyncSchedule(bool includeTableName = false)
        {
            string name = "Sync_Schedule";
            if (includeTableName)
            {
                name = "SwitchSyncScheduleMain." + name;
            }

            return name;
        }

        public string FnSyncOnDemand(bool includeTableName = false)
        {
            string name = "Sync_On_Demand";
            if (includeTableName)
            {
                name = "SwitchSyncScheduleMain." + name;
            }

            return name;
        }

        public string FnSyncLocalChange(bool includeTableName = false)
        {
            string name = "Sync_Local_Change";
            if (includeTableName)
            {
                name = "SwitchSyncScheduleMain." + name;
            }

            return name;
        }

        public string FnSyncSwitchChange(bool includeTableName = false)
        {
            string name = "Sync_Switch_Change";
            if (includeTableName)
            {
                name = "SwitchSyncScheduleMain." + name;
            }

            return name;
        }

        /// <summary>
        /// SwitchSyncProject also has a column named Description, so the qualified form is what
        /// tells the two apart in a joined query.
        /// </summary>
        public string FnDescription(bool includeTableName = false)
        {
            string name = "Description";
            if (includeTableName)
            {
                name = "SwitchSyncScheduleMain." + name;
            }

            return name;
        }
    }
}
