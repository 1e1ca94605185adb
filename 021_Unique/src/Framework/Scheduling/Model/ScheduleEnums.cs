namespace Unique.Framework.Scheduling.Model
{
    /// <summary>
    /// How often a schedule recurs.
    /// </summary>
    public enum RecurrenceFrequency : byte
    {
        Daily,
        Weekly,
        Monthly,
        Yearly
    }

    /// <summary>
    /// Days numbered as System.DayOfWeek, Sunday as 0. Every_Day (also AllDays, None) sets no
    /// limit on the day.
    /// </summary>
    public enum DayOfWeekToRun : byte
    {
        Sunday = 0,
        Monday = 1,
        Tuesday = 2,
        Wednesday = 3,
        Thursday = 4,
        Friday = 5,
        Saturday = 6,
        Every_Day = 7,
        AllDays = Every_Day,
        None = Every_Day
    }

    /// <summary>
    /// Months numbered as calendar months, January as 1. Every_Month (also AllSupported, None) sets
    /// no limit on the month.
    /// </summary>
    public enum MonthToRun : byte
    {
        Every_Month = 0,
        AllSupported = Every_Month,
        None = Every_Month,
        January = 1,
        February = 2,
        March = 3,
        April = 4,
        May = 5,
        June = 6,
        July = 7,
        August = 8,
        September = 9,
        October = 10,
        November = 11,
        December = 12
    }

    /// <summary>
    /// The week of the month to run in. The weeks share their numbers with WeekOfMonthShort.
    /// </summary>
    public enum WeekOfMonthToRun : byte
    {
        NotUsed = 0,
        First_Week = 1,
        Second_Week = 2,
        Third_Week = 3,
        Fourth_Week = 4,
        Last_Week = 5,
        Every_Week = 6
    }

    /// <summary>
    /// The short names shown for the weeks of WeekOfMonthToRun, with the same numbers.
    /// </summary>
    public enum WeekOfMonthShort : byte
    {
        first = 1,
        second = 2,
        third = 3,
        fourth = 4,
        last = 5
    }
}
