/*
 * Static helpers that build the string lists for schedule dropdowns and convert between those
 * strings and the scheduling enums. Get methods build option lists from enum names; the "every"
 * options are passed through RemoveUnderscoresFromText. Format methods turn a stored value into
 * the string to select. Translate methods map a chosen string back, falling back to the "every"
 * member or to a clamped number when nothing matches. Translate methods compare with plain
 * ToString names, so an "every" display string is matched only by falling through to the default.
 */
using Unique.CoreBase.Root;
using Unique.Utilities;
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Utilities.BaseClass;

namespace Unique.Framework.Scheduling.Model
{
    public class Dropdown
    {
        public static List<string> GetMonths(bool includeEveryMonthOption)
        {
            // Returns 13 entries when the every-month option is included, 12 otherwise; the
            // capacity only presizes the list.
            var result = new List<string>(12);
            if (includeEveryMonthOption)
            {
                result.Add(MonthToRun.Every_Month.ToString().RemoveUnderscoresFromText());
            }

            result.Add(MonthToRun.January.ToString());
            result.Add(MonthToRun.February.ToString());
            result.Add(MonthToRun.March.ToString());
            result.Add(MonthToRun.April.ToString());
            result.Add(MonthToRun.May.ToString());
            result.Add(MonthToRun.June.ToString());
            result.Add(MonthToRun.July.ToString());
            result.Add(MonthToRun.August.ToString());
            result.Add(MonthToRun.September.ToString());
            result.Add(MonthToRun.October.ToString());
            result.Add(MonthToRun.November.ToString());
            result.Add(MonthToRun.December.ToString());

            return result;
        }

        /// <summary>
        /// Short names give five entries with no every option, matching what FormatWeekName and
        /// TranslateWeekName use. Long names give six entries, starting with Every_Week.
        /// </summary>
        public static List<string> GetWeekNames(bool useShortNames)
        {
            var result = new List<string>();
            if (useShortNames)
            {
                result.Add((WeekOfMonthShort.first).ToString());
                result.Add((WeekOfMonthShort.second).ToString());
                result.Add((WeekOfMonthShort.third).ToString());
                result.Add((WeekOfMonthShort.fourth).ToString());
                result.Add((WeekOfMonthShort.last).ToString());
            }
            else
            {
                result.Add(WeekOfMonthToRun.Every_Week.ToString().RemoveUnderscoresFromText());
                result.Add(WeekOfMonthToRun.First_Week.ToString().RemoveUnderscoresFromText());
                result.Add(WeekOfMonthToRun.Second_Week.ToString().RemoveUnderscoresFromText());
                result.Add(WeekOfMonthToRun.Third_Week.ToString().RemoveUnderscoresFromText());
                result.Add(WeekOfMonthToRun.Fourth_Week.ToString().RemoveUnderscoresFromText());
                result.Add(WeekOfMonthToRun.Last_Week.ToString().RemoveUnderscoresFromText());
            }

            return result;
        }

        public static List<string> GetDayNames(bool includeEveryDayOption)
        {
            var result = new List<string>(12);
            if (includeEveryDayOption)
            {
                result.Add(DayOfWeekToRun.Every_Day.ToString().RemoveUnderscoresFromText());
            }
            result.Add(DayOfWeekToRun.Sunday.ToString());
            result.Add(DayOfWeekToRun.Monday.ToString());
            result.Add(DayOfWeekToRun.Tuesday.ToString());
            result.Add(DayOfWeekToRun.Wednesday.ToString());
            result.Add(DayOfWeekToRun.Thursday.ToString());
            result.Add(DayOfWeekToRun.Friday.ToString());
            result.Add(DayOfWeekToRun.Saturday.ToString());
            return result;
        }

        /// <summary>
        /// Starts at today's midnight and adds 30 minutes until the date changes, giving 48 entries
        /// from 00:00 to 23:30 in the current culture's short time format. The step from 23:30
        /// reaches the next day and ends the loop.
        /// </summary>
        public static List<string> GetTimes()
        {
            var result = new List<string>();
            var dt = DateTime.Now.Date;

            var cur = dt;
            do
            {
                result.Add(cur.ToShortTimeString());
                cur = cur.AddMinutes(30);
            } while (dt.Date == cur.Date);

            return result;
        }

        /// <summary>
        /// Parses with Convert.ToDateTime using the current culture and reformats the result, for
        /// example "4:00 AM" in that culture's short time. Text that cannot be parsed throws
        /// FormatException.
        /// </summary>
        public static string FormatTime(string time)
        {
            return Convert.ToDateTime(time).ToShortTimeString();
        }

        public static string FormatDayOfWeek(DayOfWeekToRun day)
        {
            return day.ToString();
        }

        /// <summary>
        /// Null defaults to 1, then the value is clamped to 1..31: 0 gives "1", 45 gives "31" and
        /// 15 gives "15".
        /// </summary>
        public static string FormatDayOfMonth(int? dayOfMonth)
        {
            return Math.Min(Math.Max(dayOfMonth.GetValueOrDefault(1), 1), 31).ToString();
        }

        public static string FormatWeekName(WeekOfMonthToRun weekName)
        {
            // Every_Week has no short name of its own, so it is shown as the first week.
            if (weekName == WeekOfMonthToRun.Every_Week)
                return FormatWeekName(WeekOfMonthShort.first);

            // The cast converts by underlying number, so the result is the WeekOfMonthShort member
            // with the same value as weekName.
            return FormatWeekName((WeekOfMonthShort)weekName);
        }

        public static string FormatWeekName(WeekOfMonthShort weekName)
        {
            return weekName.ToString();
        }

        /// <summary>
        /// Every_Month is shown as the current month, found by casting the month number 1 to 12 to
        /// MonthToRun.
        /// </summary>
        public static string FormatMonthName(MonthToRun monthName)
        {
            if (monthName == MonthToRun.Every_Month)
            {
                byte month = (byte)DateTime.Now.Date.Month;
                var menumonth = (MonthToRun)month;
                return menumonth.ToString();
            }
            else
            {
                return monthName.ToString();
            }
        }

        /// <summary>
        /// Matching is exact and case-sensitive; any other text, including null or the every-month
        /// display string, gives Every_Month.
        /// </summary>
        public static MonthToRun TranslateMonth(string monthName)
        {
            if (monthName == MonthToRun.January.ToString())
                return MonthToRun.January;
            else if (monthName == MonthToRun.February.ToString())
                return MonthToRun.February;
            else if (monthName == MonthToRun.March.ToString())
                return MonthToRun.March;
            else if (monthName == MonthToRun.April.ToString())
                return MonthToRun.April;
            else if (monthName == MonthToRun.May.ToString())
                return MonthToRun.May;
            else if (monthName == MonthToRun.June.ToString())
                return MonthToRun.June;
            else if (monthName == MonthToRun.July.ToString())
                return MonthToRun.July;
            else if (monthName == MonthToRun.August.ToString())
                return MonthToRun.August;
            else if (monthName == MonthToRun.September.ToString())
                return MonthToRun.September;
            else if (monthName == MonthToRun.October.ToString())
                return MonthToRun.October;
            else if (monthName == MonthToRun.November.ToString())
                return MonthToRun.November;
            else if (monthName == MonthToRun.December.ToString())
                return MonthToRun.December;
            else
                return MonthToRun.Every_Month;
        }


        /// <summary>
        /// Matching is exact and case-sensitive; unmatched text, including the every-day display
        /// string, gives Every_Day.
        /// </summary>
        public static DayOfWeekToRun TranslateDayOfWeek(string entry)
        {
            if (entry == DayOfWeekToRun.Sunday.ToString())
                return DayOfWeekToRun.Sunday;
            else if (entry == DayOfWeekToRun.Monday.ToString())
                return DayOfWeekToRun.Monday;
            else if (entry == DayOfWeekToRun.Tuesday.ToString())
                return DayOfWeekToRun.Tuesday;
            else if (entry == DayOfWeekToRun.Wednesday.ToString())
                return DayOfWeekToRun.Wednesday;
            else if (entry == DayOfWeekToRun.Thursday.ToString())
                return DayOfWeekToRun.Thursday;
            else if (entry == DayOfWeekToRun.Friday.ToString())
                return DayOfWeekToRun.Friday;
            else if (entry == DayOfWeekToRun.Saturday.ToString())
                return DayOfWeekToRun.Saturday;
            else
                return DayOfWeekToRun.Every_Day;
        }

        /// <summary>
        /// The parsed value, or the fallback 1, is clamped to 1..255 so the byte cast cannot wrap:
        /// "0" gives 1 and "300" gives 255.
        /// </summary>
        public static byte TranslateRecurrenceRate(string rate)
        {
            var result = ConvHelper.TryInteger((object)rate, 1);
            return (byte)Math.Min(Math.Max(result, 1), byte.MaxValue);
        }

        /// <summary>
        /// The parsed value, or the fallback 1, is clamped to 1..31: "0" gives 1 and "40" gives 31.
        /// </summary>
        public static byte TranslateDayOfMonth(string dayEntry)
        {
            var result = ConvHelper.TryInteger((object)dayEntry, 1);
            result = Math.Max(result, 1);
            return (byte)Math.Min(result, 31);
        }

        /// <summary>
        /// Matches the short week names. Anything else gives Every_Week, but
        /// FormatWeekName(Every_Week) yields the first-week name, which translates back to
        /// First_Week rather than Every_Week.
        /// </summary>
        public static WeekOfMonthToRun TranslateWeekName(string userEntry)
        {
            if (userEntry == FormatWeekName(WeekOfMonthShort.first) )
            {
                return WeekOfMonthToRun.First_Week;
            }
            else if (userEntry == FormatWeekName(WeekOfMonthShort.second))
            {
                return WeekOfMonthToRun.Second_Week;
            }
            else if (userEntry == FormatWeekName(WeekOfMonthShort.third))
            {
                return WeekOfMonthToRun.Third_Week;
            }
            else if (userEntry == FormatWeekName(WeekOfMonthShort.fourth))
            {
                return WeekOfMonthToRun.Fourth_Week;
            }
            else if (userEntry == FormatWeekName(WeekOfMonthShort.last))
            {
                return WeekOfMonthToRun.Last_Week;
            }
            else
            {
                return WeekOfMonthToRun.Every_Week;
            }
        }
    }
}
