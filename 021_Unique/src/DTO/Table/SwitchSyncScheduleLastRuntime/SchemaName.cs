/*
 * Returns the physical names of the SwitchSyncScheduleLastRuntime table and its four columns as
 * strings for building SQL, and serves as the schema type of the InstanceTableQuery from
 * Query.GetHelper.
 */
using Unique.DTO;
using Unique.DTO.Table;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using JetBrains.Annotations;

namespace Unique.DTO.Table.SwitchSyncScheduleLastRuntime
{
    /// <summary>
    /// This is the schema name (physical name).
    /// </summary>
    [UsedImplicitly]
    public class SchemaName {
        /// <summary>TableOrViewName</summary>
        public string TableOrViewName() { 
            return "SwitchSyncScheduleLastRuntime";
        }

        /// <summary>GUID</summary>
        public string FnGUID(bool includeTableName = false)
        { 
            var localBuild = "GUID";
            // With includeTableName true the result is qualified, for example
            // "SwitchSyncScheduleLastRuntime.GUID"; otherwise the bare column name is returned.
            if (includeTableName ) { localBuild = "SwitchSyncScheduleLastRuntime."+ localBuild; }
            return localBuild;
        }

        /// <summary>SwitchSyncScheduleGUID</summary>
        public string FnSwitchSyncScheduleGUID(bool includeTableName = false)
        { 
            var localBuild = "SwitchSyncScheduleGUID";
            if (includeTableName ) { localBuild = "SwitchSyncScheduleLastRuntime."+ localBuild; }
            return localBuild;
        }

        /// <summary>Start Date and Time</summary>
        public string FnStartDateandTime(bool includeTableName = false)
        { 
            // The property StartDateandTime maps to the underscored column Start_Date_and_Time,
            // and that column name is what this returns.
            var localBuild = "Start_Date_and_Time";
            if (includeTableName ) { localBuild = "SwitchSyncScheduleLastRuntime."+ localBuild; }
            return localBuild;
        }

        /// <summary>SwitchSyncHistoryGUID</summary>
        public string FnSwitchSyncHistoryGUID(bool includeTableName = false)
        { 
            var localBuild = "SwitchSyncHistoryGUID";
            if (includeTableName ) { localBuild = "SwitchSyncScheduleLastRuntime."+ localBuild; }
            return localBuild;
        }

    }
}
