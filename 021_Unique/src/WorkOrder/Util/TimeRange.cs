using System;

namespace Unique.DTO.Util
{
    /// <summary>
    /// A day's business hours as stored (BusinessHours): open and close as HHMM integers, e.g.
    /// 830 and 1730. Zero means no hours that day.
    /// </summary>
    public class TimeRange
    {
        public TimeRange(int openTime, int closeTime)
        {
            OpenTime = openTime;
            CloseTime = closeTime;
        }

        public int OpenTime { get; set; }
        public int CloseTime { get; set; }
    }

    /// <summary>
    /// Business hours placed on a date: the open and close moments of that day.
    /// </summary>
    public class TimeRangeDateTime
    {
        public TimeRangeDateTime(DateTime openTime, DateTime closeTime)
        {
            OpenTime = openTime;
            CloseTime = closeTime;
        }

        public DateTime OpenTime { get; set; }
        public DateTime CloseTime { get; set; }
    }

    /// <summary>
    /// A time of day split into hours and minutes.
    /// </summary>
    public class HoursAndMinutes
    {
        public HoursAndMinutes(int hours, int minutes)
        {
            Hours = hours;
            Minutes = minutes;
        }

        public int Hours { get; set; }
        public int Minutes { get; set; }
    }
}
