/*
 * Decides whether two SwitchSyncScheduleDetail records hold equal values by checking all ten
 * properties in declaration order and returning false at the first difference. Both arguments must
 * be non-null, because the first check reads GUID from each.
 */
using System;

namespace Unique.DTO.Table.SwitchSyncScheduleDetail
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
            if (!first.GUID.Equals(second.GUID)) { return false; }
            if (!first.SwitchSyncScheduleMainGUID.Equals(second.SwitchSyncScheduleMainGUID)) { return false; }
            // String != compares by value and is case-sensitive; two nulls count as equal.
            if (first.ScheduledStartTime != second.ScheduledStartTime) { return false; }
            if (!first.ScheduledMonth.Equals(second.ScheduledMonth)) { return false; }
            // Lifted != on byte? makes null and 5 differ while two nulls match; EndByDate below
            // behaves the same way.
            if (first.ScheduledDayofMonth != second.ScheduledDayofMonth) { return false; }
            if (!first.ScheduledDayofWeek.Equals(second.ScheduledDayofWeek)) { return false; }
            if (!first.ScheduledWeekofMonth.Equals(second.ScheduledWeekofMonth)) { return false; }
            if (first.RecurrenceSkipCount != second.RecurrenceSkipCount) { return false; }
            if (!first.InitialStartDate.Equals(second.InitialStartDate)) { return false; }
            if (first.EndByDate != second.EndByDate) { return false; }

            return true;
        }
    }
}
