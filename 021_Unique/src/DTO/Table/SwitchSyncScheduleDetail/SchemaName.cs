/*
 * Supplies the physical table and column names of SwitchSyncScheduleDetail as strings for building
 * SQL, and serves as the schema type given to InstanceTableQuery in Query.GetHelper. Each Fn
 * method returns one column name, prefixed with the table name and a dot when includeTableName is
 * true, so the name stays unambiguous in joined queries. These literals repeat those in SchemaDef
 * and in the DTOBasic Column attributes, so a renamed column must be changed in all three places.
 */
using Unique.DTO;
using Unique.DTO.Table;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using JetBrains.Annotations;

namespace Unique.DTO.Table.SwitchSyncScheduleDetail
{
    /// <summary>
    /// This is the schema name (physical name).
    /// </summary>
    [UsedImplicitly]
    public class SchemaName {
        /// <summary>TableOrViewName</summary>
        public string TableOrViewName() { 
            // Returns the bare table name; no schema, brackets or quotes are added.
            return "SwitchSyncScheduleDetail";
        }

        /// <summary>GUID</summary>
        public string FnGUID(bool includeTableName = false)
        { 
            var localBuild = "GUID";
            // For example, FnGUID() gives "GUID" and FnGUID(true) gives
            // "SwitchSyncScheduleDetail.GUID"; the false default leaves the name unqualified.
            if (includeTableName ) { localBuild = "SwitchSyncScheduleDetail."+ localBuild; }
            return localBuild;
        }

        /// <summary>SwitchSyncScheduleMainGUID</summary>
        public string FnSwitchSyncScheduleMainGUID(bool includeTableName = false)
        { 
            var localBuild = "SwitchSyncScheduleMainGUID";
            if (includeTableName ) { localBuild = "SwitchSyncScheduleDetail."+ localBuild; }
            return localBuild;
        }

        /// <summary>Scheduled Start Time</summary>
        public string FnScheduledStartTime(bool includeTableName = false)
        { 
            var localBuild = "Scheduled_Start_Time";
            if (includeTableName ) { localBuild = "SwitchSyncScheduleDetail."+ localBuild; }
            return localBuild;
        }

        /// <summary>Scheduled Month</summary>
        public string FnScheduledMonth(bool includeTableName = false)
        { 
            var localBuild = "Scheduled_Month";
            if (includeTableName ) { localBuild = "SwitchSyncScheduleDetail."+ localBuild; }
            return localBuild;
        }

        /// <summary>Scheduled Day of Month</summary>
        public string FnScheduledDayofMonth(bool includeTableName = false)
        { 
            // Method names omit the underscores that column names keep, so
            // FnScheduledDayofMonth(true) yields
            // "SwitchSyncScheduleDetail.Scheduled_Day_of_Month".
            var localBuild = "Scheduled_Day_of_Month";
            if (includeTableName ) { localBuild = "SwitchSyncScheduleDetail."+ localBuild; }
            return localBuild;
        }

        /// <summary>Scheduled Day of Week</summary>
        public string FnScheduledDayofWeek(bool includeTableName = false)
        { 
            var localBuild = "Scheduled_Day_of_Week";
            if (includeTableName ) { localBuild = "SwitchSyncScheduleDetail."+ localBuild; }
            return localBuild;
        }

        /// <summary>Scheduled Week of Month</summary>
        public string FnScheduledWeekofMonth(bool includeTableName = false)
        { 
            var localBuild = "Scheduled_Week_of_Month";
            if (includeTableName ) { localBuild = "SwitchSyncScheduleDetail."+ localBuild; }
            return localBuild;
        }

        /// <summary>Recurrence Skip Count</summary>
        public string FnRecurrenceSkipCount(bool includeTableName = false)
        { 
            var localBuild = "Recurrence_Skip_Count";
            if (includeTableName ) { localBuild = "SwitchSyncScheduleDetail."+ localBuild; }
            return localBuild;
        }

        /// <summary>Initial Start Date</summary>
        public string FnInitialStartDate(bool includeTableName = false)
        { 
            var localBuild = "Initial_Start_Date";
            if (includeTableName ) { localBuild = "SwitchSyncScheduleDetail."+ localBuild; }
            return localBuild;
        }

        /// <summary>End By Date</summary>
        public string FnEndByDate(bool includeTableName = false)
        { 
            // The prefix is joined by plain concatenation, so neither part is quoted, and any
            // quoting the SQL needs is left to the caller.
            var localBuild = "End_By_Date";
            if (includeTableName ) { localBuild = "SwitchSyncScheduleDetail."+ localBuild; }
            return localBuild;
        }

    }
}
