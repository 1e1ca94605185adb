/*
 * Schedule DTO with GUID and parent GUID, a start time string, month, day-of-month, day-of-week
 * and week-of-month bytes, a recurrence skip count, a required initial start date and an optional
 * end date. Copy returns a new ISchedule.
 */
using Unique.CoreBase.DTO;
using System;

namespace Unique.DTO.Table
{
    public interface ISchedule : IDTOBase
    {
        Guid GUID { get; set; }

        Guid ParentGUID { get; set; }

        string ScheduledStartTime { get; set; }

        byte ScheduledMonth { get; set; }

        /// <summary>
        /// The day of month and the skip count are nullable, whereas month, day of week and week of
        /// month always hold a byte.
        /// </summary>
        byte? ScheduledDayofMonth { get; set; }

        byte ScheduledDayofWeek { get; set; }

        byte ScheduledWeekofMonth { get; set; }

        byte? RecurrenceSkipCount { get; set; }

        DateTime InitialStartDate { get; set; }

        DateTime? EndByDate { get; set; }

        ISchedule Copy();
    }
}
