using Unique.DTO;
using Unique.DTO.Table;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SwitchSyncScheduleDetail
{
    /// <summary>
    /// Table SwitchSyncScheduleDetail
    /// </summary>
    public class SchemaDef
    {
        #region Physical Names
        /// <summary> Table Name</summary>
        public const string TableOrViewName = "SwitchSyncScheduleDetail";

        /// <summary> Field GUID</summary>
        public const string FdGUID = "GUID";

        /// <summary> Field SwitchSyncScheduleMainGUID</summary>
        public const string FdSwitchSyncScheduleMainGUID = "SwitchSyncScheduleMainGUID";

        /// <summary> Field Scheduled Start Time</summary>
        public const string FdScheduledStartTime = "Scheduled_Start_Time";

        /// <summary> Field Scheduled Month</summary>
        public const string FdScheduledMonth = "Scheduled_Month";

        /// <summary> Field Scheduled Day of Month</summary>
        public const string FdScheduledDayofMonth = "Scheduled_Day_of_Month";

        /// <summary> Field Scheduled Day of Week</summary>
        public const string FdScheduledDayofWeek = "Scheduled_Day_of_Week";

        /// <summary> Field Scheduled Week of Month</summary>
        public const string FdScheduledWeekofMonth = "Scheduled_Week_of_Month";

        /// <summary> Field Recurrence Skip Count</summary>
        public const string FdRecurrenceSkipCount = "Recurrence_Skip_Count";

        /// <summary> Field Initial Start Date</summary>
        public const string FdInitialStartDate = "Initial_Start_Date";

        /// <summary> Field End By Date</summary>
        public const string FdEndByDate = "End_By_Date";

        #endregion Physical Names

    }
}
