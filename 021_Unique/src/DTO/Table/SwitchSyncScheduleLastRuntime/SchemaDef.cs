using Unique.DTO;
using Unique.DTO.Table;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SwitchSyncScheduleLastRuntime
{
    /// <summary>
    /// Table SwitchSyncScheduleLastRuntime
    /// </summary>
    public class SchemaDef
    {
        #region Physical Names
        /// <summary> Table Name</summary>
        public const string TableOrViewName = "SwitchSyncScheduleLastRuntime";

        /// <summary> Field GUID</summary>
        public const string FdGUID = "GUID";

        /// <summary> Field SwitchSyncScheduleGUID</summary>
        public const string FdSwitchSyncScheduleGUID = "SwitchSyncScheduleGUID";

        /// <summary> Field Start Date and Time</summary>
        public const string FdStartDateandTime = "Start_Date_and_Time";

        /// <summary> Field SwitchSyncHistoryGUID</summary>
        public const string FdSwitchSyncHistoryGUID = "SwitchSyncHistoryGUID";

        #endregion Physical Names

    }
}
