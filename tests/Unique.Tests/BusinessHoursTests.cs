using System;
using System.Collections.Generic;
using Unique.DTO.Util;
using Unique.WorkOrder;
using Xunit;

namespace Unique.Tests
{
    /// <summary>
    /// The business-hours time of a work center activity that spans several days.
    /// </summary>
    public class BusinessHoursTests
    {
        [Fact]
        public void AnActivityStartedOnAWeekendCountsFromTheNextOpening()
        {
            var hours = new Dictionary<string, TimeRange>
            {
                { "Monday", new TimeRange(800, 1700) }, { "Tuesday", new TimeRange(800, 1700) },
                { "Wednesday", new TimeRange(800, 1700) }, { "Thursday", new TimeRange(800, 1700) },
                { "Friday", new TimeRange(800, 1700) }, { "Saturday", new TimeRange(0, 0) }, { "Sunday", new TimeRange(0, 0) }
            };
            // Saturday 10:00 to Tuesday 12:00: 9 h on Monday, then 4 h on Tuesday.
            var activity = new WorkCenterActivity { StartTime = new DateTime(2024, 3, 2, 10, 0, 0), EndTime = new DateTime(2024, 3, 5, 12, 0, 0) };

            var delta = Metrics.CalcTotalDeltaForActivity(activity, hours, new List<DateTime>());

            Assert.Equal(TimeSpan.FromHours(13), delta);
        }
    }
}
