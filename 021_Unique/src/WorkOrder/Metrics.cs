/*
 * Computes how much business time each user spent on work-center associations and on order-trouble
 * records while they were Open or OnHold, and stores the results as metric rows. DoMetrics runs
 * the work-center pass and then the order-trouble pass. Each pass loads the BusinessHours table
 * and the DaysOff list once. Then, for every record and both statuses, it fetches the distinct
 * users and sums CalcTotalDeltaForActivity over each user's activity rows. Finally it inserts or
 * updates one metric row per record, status and user. Every database helper opens its own
 * CairsSqlServerDB and builds NPoco SQL.
 */
using System.Collections.Generic;
using System;
using Unique.BIEngine;
using Unique.DTO.Language;
using Unique.DTO.Table;
using Unique.DTO.Util;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
using Unique.Meta;
using Unique.Meta.RecordSystem;
using Unique.Utilities;
using Unique.DTO.Table.WorkOrderMain;

namespace Unique.WorkOrder
{
    public class Metrics
    {
        #region ===== Constants =====

        /// <summary>
        /// Splits an HHMM integer from BusinessHours: 1730 / 100 gives 17 hours and 1730 % 100
        /// gives 30 minutes.
        /// </summary>
        private const int HOUR24_DIVIDE = 100;
        private const int NOON_24 = 1200;

        #endregion
        #region ===== Enums =====

        /// <summary>
        /// The values follow the order of System.DayOfWeek, so a DayOfWeek casts straight to Day
        /// and Day.ToString() yields the English day name used as the hoursHash key.
        /// </summary>
        public enum Day
        {
            Sunday = 0,
            Monday = 1,
            Tuesday = 2,
            Wednesday = 3,
            Thursday = 4,
            Friday = 5,
            Saturday = 6
        }

        #endregion

        #region ===== Metric Start Methods =====

        /// <summary>
        /// Runs the work-center pass before the order-trouble pass and returns true once both
        /// complete; an exception from either pass propagates instead.
        /// </summary>
        public static bool DoMetrics(ModelState ms, UserPrivileges privs)
        {
            // Start Work Center Metrics
            StartWorkCenterMetrics();

            // Start Order Trouble Metrics
            StartOrderTroubleMetrics();

            return true;
        }

        public static void StartWorkCenterMetrics()
        {
            // Build a unique list of OrderTroubleWorkCenterAssoc Guids (since a work center can be attached to multiple tickets)
            var distinctOTWorkCenterAssocList = GetOrderTroubleWorkCenterAssocGuids();

            // Hours and days off are read once per pass and reused for every record in it.
            var hoursHash = BuildHoursHash();
            var daysOffList = BuildDaysOff();

            // Calculate work center time for each OTWorkCenterAssoc
            foreach (var a in distinctOTWorkCenterAssocList)
            {
                // Open and OnHold are computed separately, so each association can get one metric
                // row per status per user.
                CalcWorkCenterMetric(a, hoursHash, daysOffList, CurrentStatus.Open);
                CalcWorkCenterMetric(a, hoursHash, daysOffList, CurrentStatus.OnHold);
            }
        }

        public static void StartOrderTroubleMetrics()
        {
            // Build a unique list of OrderTrouble Guids
            var distinctOrderTroubleGuids = GetOrderTroubleGuids();

            var hoursHash = BuildHoursHash();
            var daysOffList = BuildDaysOff();

            // Calculate order trouble time for each OrderTrouble
            foreach (var a in distinctOrderTroubleGuids)
            {
                CalcOrderTroubleMetric(a, hoursHash, daysOffList, CurrentStatus.Open);
                CalcOrderTroubleMetric(a, hoursHash, daysOffList, CurrentStatus.OnHold);
            }
        }

        /// <summary>
        /// For each user with activity of the given status on this association, sums the business
        /// time of that user's activities and writes the total. Rows whose UserGUID is null are
        /// grouped together as one null user.
        /// </summary>
        public static void CalcWorkCenterMetric(Guid orderTroubleWorkCenterAssocGuid, Dictionary<string, TimeRange> hoursHash, List<DateTime> daysOff, CurrentStatus statusType)
        {
            // Fetch all users associated with this OTWorkCenter record
            var userGuidList = FetchDistinctUsersForWorkCenterActivity(orderTroubleWorkCenterAssocGuid, statusType);

            foreach (var a in userGuidList)
            {
                // Set TimeSpan Values to Zero
                var totalDelta = TimeSpan.Zero;

                // Calculate time based on WorkCenterActivity and BusinessHours
                var activityList = FetchWorkCenterActivity(orderTroubleWorkCenterAssocGuid, statusType, a);
                
                foreach (var b in activityList)
                {
                    // Each activity is measured on its own and the results are added, so
                    // overlapping activities for one user are counted twice.
                    var delta = CalcTotalDeltaForActivity(b, hoursHash, daysOff);
                    totalDelta = totalDelta.Add(delta);
                }

                // Save to Database
                if (!DoesWorkCenterMetricNeedUpdate(orderTroubleWorkCenterAssocGuid, statusType, a))
                {
                    // DoesWorkCenterMetricNeedUpdate returns true when a row already exists, so
                    // reaching this branch means no row exists yet and a new one is inserted.
                    CreateWorkCenterMetric(orderTroubleWorkCenterAssocGuid, totalDelta, statusType, a);
                }
                else
                {
                    UpdateWorkCenterMetric(orderTroubleWorkCenterAssocGuid, totalDelta, statusType, a);
                }
            }
        }

        /// <summary>
        /// Returned as Guid? so that rows with a NULL UserGUID come back as a null entry, which the
        /// callers pass on to the is null branches.
        /// </summary>
        public static List<Guid?> FetchDistinctUsersForWorkCenterActivity(Guid orderTroubleWorkCenterAssocGuid, CurrentStatus statusType)
        {
            var db = new CairsSqlServerDB();
            var sql = Sql.Builder;

            // Build the SQL
            sql.Append("select distinct UserGUID");
            sql.Append("from WorkCenterActivity");
            // StartStatus is matched against the status cast to byte, the same byte value that is
            // written to the metric tables' Type column.
            sql.Append("where OrderTroubleWorkCenterAssocGUID = @0 and StartStatus = @1", orderTroubleWorkCenterAssocGuid, (byte)statusType);

            return db.Fetch<Guid?>(sql);
        }

        public static List<Guid?> FetchDistinctUsersForOrderTroubleActivity(Guid orderTroubleGUID, CurrentStatus statusType)
        {
            var db = new CairsSqlServerDB();
            var sql = Sql.Builder;

            // Build the SQL
            sql.Append("select distinct UserGUID");
            sql.Append("from OrderTroubleActivity");
            sql.Append("where OrderTroubleGUID = @0 and StartStatus = @1", orderTroubleGUID, (byte)statusType);

            return db.Fetch<Guid?>(sql);
        }

        /// <summary>
        /// Same flow as CalcWorkCenterMetric, driven by OrderTroubleActivity and written to
        /// OrderTroubleMetrics.
        /// </summary>
        public static void CalcOrderTroubleMetric(Guid orderTroubleGuid, Dictionary<string, TimeRange> hoursHash, List<DateTime> daysOff, CurrentStatus statusType)
        {
            // Fetch all users associated with this OrderTrouble record
            var userGuidList = FetchDistinctUsersForOrderTroubleActivity(orderTroubleGuid, statusType);

            foreach (var a in userGuidList)
            {
                // Set TimeSpan Values to Zero
                var totalDelta = TimeSpan.Zero;

                // Calculate time based on OrderTroubleActivity and BusinessHours
                var activityList = FetchOrderTroubleActivity(orderTroubleGuid, statusType, a);
                
                foreach (var b in activityList)
                {
                    var delta = CalcTotalDeltaForActivity(b, hoursHash, daysOff);
                    totalDelta = totalDelta.Add(delta);
                }

                // Save to Database
                if (!DoesOrderTroubleMetricNeedUpdate(orderTroubleGuid, statusType, a))
                {
                    CreateOrderTroubleMetric(orderTroubleGuid, totalDelta, statusType, a);
                }
                else
                {
                    UpdateOrderTroubleMetric(orderTroubleGuid, totalDelta, statusType, a);
                }
            }
        }

        #endregion

        #region ===== Deisgn Pattern Methods =====

        /// <summary>
        /// Returns true when at least one WorkCenterMetrics row exists for this association, status
        /// and user; CalcWorkCenterMetric uses that result to choose update over insert.
        /// </summary>
        public static bool DoesWorkCenterMetricNeedUpdate(Guid orderTroubleWorkCenterAssocGuid, CurrentStatus statusType, Guid? userGuid)
        {
            var db = new CairsSqlServerDB();
            var sql = Sql.Builder;

            // Build the SQL
            sql.Append("select GUID");
            sql.Append("from WorkCenterMetrics");
            // The fragment ends in "and", so one of the two UserGUID conditions below must always
            // follow it.
            sql.Append("where OrderTroubleWorkCenterAssocGUID = @0 and Type = @1 and", orderTroubleWorkCenterAssocGuid, (byte)statusType);

            // A null user needs "is null", because "=" compared with NULL never matches in SQL.
            if (userGuid == null) 
            {
                sql.Append("UserGUID is null");
            }
            else
            {
                // NPoco numbers each Append's parameters from @0 on its own, so this @0 is the
                // user and does not clash with the earlier @0.
                sql.Append("UserGUID = @0",userGuid);
            }

            // Execute the SQL
            var listOfGuids = db.Fetch<Guid>(sql);

            if (listOfGuids.Count > 0) return true;
            else return false;
        }

        public static bool DoesOrderTroubleMetricNeedUpdate(Guid orderTroubleGuid, CurrentStatus statusType, Guid? userGuid)
        {
            var db = new CairsSqlServerDB();
            var sql = Sql.Builder;

            // Build the SQL
            sql.Append("select GUID");
            sql.Append("from OrderTroubleMetrics");
            sql.Append("where OrderTroubleGUID = @0 and Type = @1 and", orderTroubleGuid, (byte)statusType);

            if (userGuid == null)
            {
                sql.Append("UserGUID is null");
            }
            else
            {
                sql.Append("UserGUID = @0", userGuid);
            }

            // Execute the SQL
            var listOfGuids = db.Fetch<Guid>(sql);

            if (listOfGuids.Count > 0) return true;
            else return false;
        }

        /// <summary>
        /// Inserts a row with a fresh GUID and the total split into its TimeSpan components.
        /// Seconds are dropped: 1 day 3 h 20 m 45 s is stored as Days 1, Hours 3, Minutes 20, and
        /// whole 24-hour spans go to Days rather than Hours.
        /// </summary>
        public static void CreateWorkCenterMetric(Guid orderTroubleWOrkCenterAssocGUID, TimeSpan totalDelta, CurrentStatus statusType, Guid? userGuid)
        {
            var db = new CairsSqlServerDB();
            var sql = Sql.Builder;

            // Build the SQL
            sql.Append("insert into WorkCenterMetrics (GUID, OrderTroubleWorkCenterAssocGUID, Days, Hours, Minutes, Type, UserGUID)");
            sql.Append("VALUES (@0, @1, @2, @3, @4, @5, @6)", Guid.NewGuid(), orderTroubleWOrkCenterAssocGUID, totalDelta.Days, totalDelta.Hours, totalDelta.Minutes, (byte)statusType, userGuid);

            // Execute the SQL
            db.Execute(sql);
        }

        public static void CreateOrderTroubleMetric(Guid orderTroubleGuid, TimeSpan totalDelta, CurrentStatus statusType, Guid? userGuid)
        {
            var db = new CairsSqlServerDB();
            var sql = Sql.Builder;

            // Build the SQL
            sql.Append("insert into OrderTroubleMetrics (GUID, OrderTroubleGUID, Days, Hours, Minutes, Type, UserGUID)");
            sql.Append("VALUES (@0, @1, @2, @3, @4, @5, @6)", Guid.NewGuid(), orderTroubleGuid, totalDelta.Days, totalDelta.Hours, totalDelta.Minutes, (byte)statusType, userGuid);

            // Execute the SQL
            db.Execute(sql);
        }

        /// <summary>
        /// Overwrites Days, Hours and Minutes on every row matching the association, status and
        /// user with the freshly summed total, rather than adding to it.
        /// </summary>
        public static void UpdateWorkCenterMetric(Guid orderTroubleWOrkCenterAssocGUID, TimeSpan totalDelta, CurrentStatus statusType, Guid? userGuid)
        {
            var db = new CairsSqlServerDB();
            var sql = Sql.Builder;

            // Build the SQL
            sql.Append("update WorkCenterMetrics");
            sql.Append("set Days = @0, Hours = @1, Minutes = @2", totalDelta.Days, totalDelta.Hours, totalDelta.Minutes);
            sql.Append("where OrderTroubleWorkCenterAssocGUID = @0 and Type = @1 and ", orderTroubleWOrkCenterAssocGUID, (byte)statusType);

            if (userGuid == null)
            {
                sql.Append("UserGUID is null");
            }
            else
            {
                sql.Append("UserGUID = @0", userGuid);
            }

            // Execute the SQL
            db.Execute(sql);
        }

        /// <summary>
        /// Same as UpdateWorkCenterMetric, applied to OrderTroubleMetrics and keyed by the
        /// order-trouble GUID.
        /// </summary>
        public static void UpdateOrderTroubleMetric(Guid orderTroubleGuid, TimeSpan totalDelta, CurrentStatus statusType, Guid? userGuid)
        {
            var db = new CairsSqlServerDB();
            var sql = Sql.Builder;

            // Build the SQL
            sql.Append("update OrderTroubleMetrics");
            sql.Append("set Days = @0, Hours = @1, Minutes = @2", totalDelta.Days, totalDelta.Hours, totalDelta.Minutes);
            sql.Append("where OrderTroubleGUID = @0 and Type = @1 and ", orderTroubleGuid, (byte)statusType);

            if (userGuid == null)
            {
                sql.Append("UserGUID is null");
            }
            else
            {
                sql.Append("UserGUID = @0", userGuid);
            }

            // Execute the SQL
            db.Execute(sql);
        }

        #endregion

        #region ===== Calculation Methods =====

        /// <summary>
        /// Returns the time an activity spent inside business hours, except that an activity
        /// starting and ending on one calendar day returns its plain wall-clock length. Only
        /// StartTime and EndTime are read.
        /// </summary>
        public static TimeSpan CalcTotalDeltaForActivity(WorkCenterActivity activity, Dictionary<string, TimeRange> hoursHash, List<DateTime> daysOff)
        {
            // Declare the end time used for the calculation
            DateTime endTimeCalc;

            // An activity that has not ended yet runs until now
            if (activity.EndTime.Year == 1)
            {
                endTimeCalc = DateTime.Now;
            }
            else
            {
                endTimeCalc = activity.EndTime;
            }

            // If Start date and End date are the same, then just return the delta
            if (IsSameDay(activity.StartTime, endTimeCalc))
            {
                // Same-day activities are not clipped to business hours or checked against days
                // off, so 07:00 to 19:00 counts 12 hours even when the hours are 0800 to 1700.
                var sameDayDelta = endTimeCalc.Subtract(activity.StartTime);
                return sameDayDelta;
            }
            else
            {
                // Set TimeSpan Values to Zero
                var totalDelta = TimeSpan.Zero;

                // Setup TimeHold and Preset Them Equal to Work Center Activity Start Time
                DateTime timeHold = activity.StartTime;
                // If the start day has no business hours or is a day off, the next open day is
                // used instead.
                var startRange = CalcTimeRangeDateTime(timeHold, hoursHash, daysOff) ?? GetNextOpenTimeRange(timeHold, hoursHash, daysOff);
                // A start before opening is moved up to the opening time. A start after closing is
                // left as is, and the stopHold > timeHold check below then adds nothing for that
                // day.
                if (timeHold < startRange.OpenTime) timeHold = startRange.OpenTime;
                DateTime stopHold = startRange.CloseTime;

                // Walk the business hours day by day until the end time
                while (stopHold < endTimeCalc)
                {
                    // Add the difference in times
                    if (stopHold > timeHold) totalDelta += (stopHold - timeHold);

                    // Move the hold times ahead
                    var nextActiveTimeRange = GetNextOpenTimeRange(timeHold, hoursHash, daysOff);
                    // The next range is looked up from timeHold's date plus one day, so the walk
                    // moves one open day at a time. Example with Monday to Friday hours of 0800 to
                    // 1700, running from Monday 15:00 to Wednesday 10:00: Monday adds 2 h and
                    // Tuesday adds 9 h. The loop stops at Wednesday because its 17:00 close is
                    // past the end, and the tail adds 10:00 minus 08:00, for 13 h in all.
                    timeHold = nextActiveTimeRange.OpenTime;
                    stopHold = nextActiveTimeRange.CloseTime;
                }

                // The loop exits only once the current close is at or after the end, so this tail
                // never runs past closing. Nothing is added if the end falls before that day's
                // opening, or before the first open range found for a start on a closed day.
                if (endTimeCalc > timeHold) totalDelta += endTimeCalc - timeHold;

                return totalDelta;
            }
        }

        /// <summary>
        /// Compares only year, month and day, ignoring time of day and DateTimeKind.
        /// </summary>
        public static bool IsSameDay(DateTime time1, DateTime time2)
        {
            if (time1.Month == time2.Month && time1.Day == time2.Day && time1.Year == time2.Year)
            {
                return (true);
            }
            else return (false);
            
        }

        /// <summary>
        /// Builds the concrete open and close DateTime for time1's date from that weekday's hours.
        /// Returns null when the weekday has no BusinessHours row, when either time is not above
        /// zero (so a day opening at 0000 counts as closed), or when the date is a day off.
        /// </summary>
        public static TimeRangeDateTime CalcTimeRangeDateTime(DateTime time1, Dictionary<string, TimeRange> hoursHash, List<DateTime> daysOff)
        {
            // Declare TimeRange
            TimeRange tr;

            // Calc DayOfWeek
            var day = (Metrics.Day)time1.DayOfWeek;

            // Fetch Current TimeRange Based on DayOfWeek
            if (hoursHash.TryGetValue(day.ToString(), out tr))
            {
                // Only when hours are set for this day and it is not a day off
                if (tr.OpenTime > 0 && tr.CloseTime > 0 && !IsADayOff(time1, daysOff))
                {
                    // Prep Local Variables
                    var openTimeHandM = Convert24HourToHoursAndMinutes(tr.OpenTime);
                    var closeTimeHandM = Convert24HourToHoursAndMinutes(tr.CloseTime);

                    // Example: an OpenTime of 830 gives 8:30 on time1's date. Hours and minutes
                    // must be valid clock values, since the DateTime constructor throws for 2400
                    // or for minutes above 59.
                    var openTimeDt = new DateTime(time1.Year, time1.Month, time1.Day, openTimeHandM.Hours, openTimeHandM.Minutes, 0);
                    var closeTimeDt = new DateTime(time1.Year, time1.Month, time1.Day, closeTimeHandM.Hours, closeTimeHandM.Minutes, 0);

                    return (new TimeRangeDateTime(openTimeDt, closeTimeDt));
                }
                else return (null);
            }
            else return (null);
        }

        /// <summary>
        /// Starts at the day after initialDateTime, never the same day, and steps forward one day
        /// at a time until CalcTimeRangeDateTime returns a range. At least one weekday needs both
        /// times set for the loop to end.
        /// </summary>
        public static TimeRangeDateTime GetNextOpenTimeRange(DateTime initialDateTime, Dictionary<string, TimeRange> hoursHash, List<DateTime> daysOff)
        {
            TimeRangeDateTime trd = null;

            while ( trd == null)
            {
                initialDateTime = initialDateTime.AddDays(1);
                trd = CalcTimeRangeDateTime(initialDateTime, hoursHash, daysOff);
            }

            return trd;
        }

        /// <summary>
        /// Linear scan that matches on the calendar date only, so a day off stored with any time of
        /// day still matches.
        /// </summary>
        public static bool IsADayOff(DateTime timeInQuestion, List<DateTime> daysOff)
        {
            foreach(var time in daysOff)
            {
                if (time.Day.Equals(timeInQuestion.Day) && time.Month.Equals(timeInQuestion.Month) && time.Year.Equals(timeInQuestion.Year))
                {
                    return (true);
                }
            }
            return (false);
        }

        /// <summary>
        /// Integer division and remainder by 100; for example, 945 gives 9 hours 45 minutes.
        /// </summary>
        public static HoursAndMinutes Convert24HourToHoursAndMinutes(int timeIn24)
        {
            var hours = timeIn24 / HOUR24_DIVIDE;
            var minutes = timeIn24 % HOUR24_DIVIDE;

            return new HoursAndMinutes(hours, minutes);
        }

        #endregion

        #region ===== Database Methods =====

        /// <GroupBy>WorkOrder, Database</GroupBy>
        public static List<WorkCenterActivity> FetchWorkCenterActivity(Guid orderTroubleWorkCenterAssocGuid, CurrentStatus statusType, Guid? userGuid)
        {
            var db = new CairsSqlServerDB();
            var sql = Sql.Builder;

            // Build the SQL
            sql.Append("select GUID, OrderTroubleWorkCenterAssocGUID, StartTime, StartStatus, EndTime, EndStatus, UserGUID");
            sql.Append("from WorkCenterActivity");
            sql.Append("where OrderTroubleWorkCenterAssocGUID = @0 and StartStatus = @1 and ", orderTroubleWorkCenterAssocGuid, (byte)statusType);

            // Same null handling as the metric queries, so a null user's activities are found with
            // "is null".
            if (userGuid == null)
            {
                sql.Append("UserGUID is null");
            }
            else
            {
                sql.Append("UserGUID = @0", userGuid);
            }
            sql.Append("order by StartTime");

            // Execute the SQL
            var fetch = db.Fetch<WorkCenterActivity>(sql);

            return fetch;
        }

        /// <GroupBy>WorkOrder, Database</GroupBy>
        public static List<WorkCenterActivity> FetchOrderTroubleActivity(Guid orderTroubleGuid, CurrentStatus statusType, Guid? userGuid)
        {
            var db = new CairsSqlServerDB();
            var sql = Sql.Builder;

            // Build the SQL
            sql.Append("select GUID, OrderTroubleGUID, StartTime, StartStatus, EndTime, EndStatus, UserGUID");
            sql.Append("from OrderTroubleActivity");
            sql.Append("where OrderTroubleGUID = @0 and StartStatus = @1 and ", orderTroubleGuid, (byte)statusType);

            if (userGuid == null)
            {
                sql.Append("UserGUID is null");
            }
            else
            {
                sql.Append("UserGUID = @0", userGuid);
            }
            sql.Append("order by StartTime");

            // Execute the SQL
            var fetch = db.Fetch<WorkCenterActivity>(sql);

            return fetch;
        }

        /// <summary>
        /// Fetches the OnHold activity for one association across all users, ordered by start time.
        /// </summary>
        public static List<WorkCenterActivity> FetchWorkCenterActivityHold(Guid orderTroubleWorkCenterAssocGuid)
        {
            var db = new CairsSqlServerDB();
            var sql = Sql.Builder;

            // Build the SQL
            sql.Append("select GUID, OrderTroubleWorkCenterAssocGUID, StartTime, StartStatus, EndTime, EndStatus, UserGUID");
            sql.Append("from WorkCenterActivity");
            sql.Append("where OrderTroubleWorkCenterAssocGUID = @0 and StartStatus = @1", orderTroubleWorkCenterAssocGuid, CurrentStatus.OnHold);
            sql.Append("order by StartTime");

            // Execute the SQL
            var fetch = db.Fetch<WorkCenterActivity>(sql);

            return fetch;
        }

        /// <GroupBy>Meta, Database</GroupBy>
        public static List<Guid> GetOrderTroubleWorkCenterAssocGuids()
        {
            var db = new CairsSqlServerDB();
            var sql = Sql.Builder;

            // Build the SQL
            sql.Append("select distinct GUID");
            sql.Append("from OrderTroubleWorkCenterAssoc");

            // Execute the SQL
            var fetch = db.Fetch<Guid>(sql);

            return fetch;
        }

        /// <GroupBy>Meta, Database</GroupBy>
        public static List<Guid> GetOrderTroubleGuids()
        {
            var db = new CairsSqlServerDB();
            var sql = Sql.Builder;

            // Build the SQL
            sql.Append("select distinct GUID");
            sql.Append("from OrderTrouble");

            // Execute the SQL
            var fetch = db.Fetch<Guid>(sql);

            return fetch;
        }

        /// <GroupBy>WorkOrder, Database</GroupBy>
        public static Dictionary<string, TimeRange> BuildHoursHash()
        {
            var db = new CairsSqlServerDB();
            var sql = Sql.Builder;

            // Build the SQL
            sql.Append("select GUID, Day, OpenTime, CloseTime");
            sql.Append("from BusinessHours");
            var hoursList = db.Fetch<BusinessHours>(sql);

            Dictionary<string, TimeRange> hoursHash = new Dictionary<string, TimeRange>();

            foreach (var hour in hoursList)
            {
                // Dictionary.Add throws ArgumentException on a repeated key, so BusinessHours must
                // have at most one row per day name. Those names must match the Day enum names
                // exactly, since lookups use the default case-sensitive string comparer.
                hoursHash.Add(hour.Day, new TimeRange(hour.OpenTime, hour.CloseTime));
            }

            return hoursHash;
        }

        /// <GroupBy>WorkOrder, Database</GroupBy>
        public static List<DateTime> BuildDaysOff()
        {
            var db = new CairsSqlServerDB();
            var sql = Sql.Builder;

            // Build the SQL
            sql.Append("select GUID, DayOff");
            sql.Append("from DaysOff");
            sql.Append("order by DayOff");
            var daysOffToFetch = db.Fetch<DaysOff>(sql);
            
            var daysOffDT = new List<DateTime>();

            foreach(var dayOff in daysOffToFetch)
            {
                // DayOff is held as a Unix time and converted with
                // BaseRecord.ConvertUnixToDateTime; IsADayOff later compares only the date part of
                // each result.
                daysOffDT.Add(BaseRecord.ConvertUnixToDateTime(dayOff.DayOff));
            }

            return daysOffDT;
        }

        #endregion
    }
}
