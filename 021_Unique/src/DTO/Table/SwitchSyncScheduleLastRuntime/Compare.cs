using System;

namespace Unique.DTO.Table.SwitchSyncScheduleLastRuntime
{
    /// <summary>
    /// Compares two DTO's
    /// </summary>
	public class Compare
	{

        /// <summary>
        /// This is true when the first and second are the same
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Checks every mapped column and returns false at the first difference. A null
            // argument throws.
            if (!first.GUID.Equals(second.GUID)) { return false; }
            if (!first.SwitchSyncScheduleGUID.Equals(second.SwitchSyncScheduleGUID)) { return false; }
            if (!first.StartDateandTime.Equals(second.StartDateandTime)) { return false; }
            if (!first.SwitchSyncHistoryGUID.Equals(second.SwitchSyncHistoryGUID)) { return false; }

            return true;
        }
    }
}
