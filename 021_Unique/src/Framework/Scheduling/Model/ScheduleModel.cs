/*
 * Holds one schedule's settings. The constructor sets an empty DaysOfWeek list, StartDate to now
 * and RecurrenceRate to 1, and leaves StartTime null and the enums at their defaults. NewDefault
 * also sets daily frequency, "4:00 AM", every week and every month. DaysOfWeek has a private
 * setter, so callers change the list in place.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Unique.Framework.Scheduling.Model
{
    public class ScheduleModel
    {
        public ScheduleModel()
        {
            DaysOfWeek = new List<DayOfWeekToRun>();
            StartDate = DateTime.Now;
            RecurrenceRate = 1;
        }

        public static ScheduleModel NewDefault()
        {
            return new ScheduleModel
            {
                Frequency = RecurrenceFrequency.Daily,
                StartDate = DateTime.Now,
                StartTime = "4:00 AM",
                WeekOfMonth = WeekOfMonthToRun.Every_Week,
                MonthOfYear = MonthToRun.Every_Month,
                RecurrenceRate = 1
            };
        }

        public byte RecurrenceRate { get; set; }
        public string StartTime { get; set; }
        public DateTime StartDate { get; set; }
        public DateTime? EndDate { get; set; }
        public RecurrenceFrequency Frequency { get; set; }
        public List<DayOfWeekToRun> DaysOfWeek { get; private set;  }
        public WeekOfMonthToRun WeekOfMonth { get; set; }
        public MonthToRun MonthOfYear { get; set; }

        public byte? DayOfMonth { get; set; }

        public long UnixStartDate { get; set; }
        public long? UnixEndDate { get; set; }

        /// <summary>
        /// Returns the first day in list order, or Sunday when no day is selected.
        /// </summary>
        public DayOfWeekToRun FirstSelectedDayOfWeek()
        {
            if (DaysOfWeek.Any())
                return DaysOfWeek.First();
            return DayOfWeekToRun.Sunday;
        }
    }
}
