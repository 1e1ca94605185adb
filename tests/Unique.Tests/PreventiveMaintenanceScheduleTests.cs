using System;
using Unique.Framework.PreventiveMaintenanceJob.Data;
using Xunit;

namespace Unique.Tests
{
    /// <summary>When a preventive maintenance job's schedule row is due.</summary>
    public class PreventiveMaintenanceScheduleTests
    {
        private static JobProcessManager.ScheduleRow Row(int dayOfWeek, int week, int? dayOfMonth = null, int skip = 0, string time = "")
        {
            return new JobProcessManager.ScheduleRow
            {
                Initial_Start_Date = new DateTime(2026, 1, 1), Scheduled_Start_Time = time, Scheduled_Month = 0,
                Scheduled_Day_of_Week = dayOfWeek, Scheduled_Week_of_Month = week, Scheduled_Day_of_Month = dayOfMonth, Recurrence_Skip_Count = skip
            };
        }

        [Fact]
        public void DayWeekAndRecurrenceLimitTheDays()
        {
            // The last Friday of February 2026 is the 27th; the 20th is not in the last week.
            Assert.True(JobProcessManager.IsDue(Row(5, 5), new DateTime(2026, 2, 27, 9, 0, 0)));
            Assert.False(JobProcessManager.IsDue(Row(5, 5), new DateTime(2026, 2, 20, 9, 0, 0)));
            // Day 31 falls on the month's last day.
            Assert.True(JobProcessManager.IsDue(Row(7, 0, 31), new DateTime(2026, 4, 30, 9, 0, 0)));
            // Every other Thursday from Thursday 1 January 2026.
            Assert.True(JobProcessManager.IsDue(Row(4, 6, null, 1), new DateTime(2026, 1, 15, 9, 0, 0)));
            Assert.False(JobProcessManager.IsDue(Row(4, 6, null, 1), new DateTime(2026, 1, 8, 9, 0, 0)));
            // Not before its start time.
            Assert.False(JobProcessManager.IsDue(Row(7, 6, null, 0, "10:00"), new DateTime(2026, 1, 8, 9, 0, 0)));
        }
    }
}
