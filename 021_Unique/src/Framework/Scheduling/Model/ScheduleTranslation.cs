/*
 * Converts between the rows of one schedule table and a single ScheduleModel. Reading builds an
 * item of T for each row with ReadRow, takes the shared fields from the first item, collects the
 * days of the week from all items, and then infers the frequency from the month, day-of-month and
 * week fields. Writing is the reverse: the frequency chooses which fields each new item of T gets,
 * and the selected days decide how many items are made. The translator holds no state between
 * calls, apart from the property lookup it uses to read rows.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Unique.DTO.Table;

namespace Unique.Framework.Scheduling.Model
{
    /// <summary>
    /// Turns the schedule rows of one table (T) into the ScheduleModel that the schedule window edits,
    /// and the edited model back into rows. A weekly schedule, and a monthly or yearly one by week,
    /// takes one row per selected day of the week; every other schedule takes one row.
    /// </summary>
    public class ScheduleTranslation<T> where T : ISchedule, new()
    {
        /// <summary>
        /// Finds the property of T that matches a column name. ReadRow uses it to copy each column
        /// into that property.
        /// </summary>
        private readonly Unique.CoreBase.DTO.ValueHelper<T> m_values = new Unique.CoreBase.DTO.ValueHelper<T>();

        /// <summary>
        /// The schedule of one row.
        /// </summary>
        public ScheduleModel TranslateToStandard(DataRow row)
        {
            // Wraps the single row in a one-element array, so it takes the same path as a whole
            // table.
            return TranslateToStandard(new[] { ReadRow(row) });
        }

        /// <summary>
        /// The schedule of all the rows of the table that are not deleted.
        /// </summary>
        public ScheduleModel TranslateToStandard(DataTable table)
        {
            // Deleted rows are filtered out first, because reading the fields of a deleted DataRow
            // throws DeletedRowInaccessibleException.
            return TranslateToStandard(table.Rows.Cast<DataRow>().Where(r => r.RowState != DataRowState.Deleted).Select(ReadRow).ToList());
        }

        public ScheduleModel TranslateToStandard(IList<T> items)
        {
            // With no rows there is nothing to read, so the caller gets a default model.
            if (items.Count == 0)
                return ScheduleModel.NewDefault();

            // Start, end, rate, month, week and day of month come from the first row only. The
            // rows written by TranslateToDTOList all carry the same values for these fields. A
            // null skip count reads as a rate of 1.
            T first = items[0];
            var model = new ScheduleModel
            {
                StartTime = first.ScheduledStartTime,
                StartDate = first.InitialStartDate,
                EndDate = first.EndByDate,
                RecurrenceRate = first.RecurrenceSkipCount.GetValueOrDefault(1),
                DayOfMonth = first.ScheduledDayofMonth,
                WeekOfMonth = (WeekOfMonthToRun)first.ScheduledWeekofMonth,
                MonthOfYear = (MonthToRun)first.ScheduledMonth
            };

            foreach (T item in items)
            {
                // Every_Day (7) sets no limit on the day, so it is left out of the list. The
                // Contains check keeps a day that appears on several rows from being added twice.
                var day = (DayOfWeekToRun)item.ScheduledDayofWeek;
                if (day != DayOfWeekToRun.Every_Day && !model.DaysOfWeek.Contains(day))
                    model.DaysOfWeek.Add(day);
            }

            // The checks run from the most specific case to the least. Example: month 0, no day of
            // month, week Every_Week (6), and rows for Monday and Wednesday give Weekly. The same
            // rows with day of month 15 give Monthly. A month of 3 gives Yearly, whatever the
            // other fields hold.
            if (model.MonthOfYear != MonthToRun.Every_Month)
                model.Frequency = RecurrenceFrequency.Yearly;
            else if (model.DayOfMonth.HasValue || (model.WeekOfMonth != WeekOfMonthToRun.Every_Week && model.WeekOfMonth != WeekOfMonthToRun.NotUsed))
                model.Frequency = RecurrenceFrequency.Monthly;
            else if (model.DaysOfWeek.Any())
                model.Frequency = RecurrenceFrequency.Weekly;
            else
                model.Frequency = RecurrenceFrequency.Daily;

            return model;
        }

        public List<T> TranslateToDTOList(ScheduleModel schedule)
        {
            var items = new List<T>();
            // A day of month takes priority over a week of month in the monthly and yearly cases
            // below.
            bool byDayOfMonth = schedule.DayOfMonth.HasValue;

            switch (schedule.Frequency)
            {
                case RecurrenceFrequency.Daily:
                    // Daily writes one row with every limit cleared. Read back, that row gives
                    // Daily again.
                    items.Add(NewItem(schedule, DayOfWeekToRun.Every_Day, WeekOfMonthToRun.Every_Week, MonthToRun.Every_Month, null));
                    break;
                case RecurrenceFrequency.Weekly:
                    // Weekly writes one row per distinct selected day.
                    foreach (DayOfWeekToRun day in SelectedDays(schedule))
                        items.Add(NewItem(schedule, day, WeekOfMonthToRun.Every_Week, MonthToRun.Every_Month, null));
                    break;
                default:
                    // Monthly is handled by this branch as well. It keeps the month cleared, so
                    // the row does not read back as Yearly.
                    MonthToRun month = schedule.Frequency == RecurrenceFrequency.Yearly ? schedule.MonthOfYear : MonthToRun.Every_Month;
                    // By day of month, a single row with the week set to NotUsed. Otherwise, one
                    // row per selected day in the chosen week.
                    if (byDayOfMonth)
                        items.Add(NewItem(schedule, DayOfWeekToRun.Every_Day, WeekOfMonthToRun.NotUsed, month, schedule.DayOfMonth));
                    else
                        foreach (DayOfWeekToRun day in SelectedDays(schedule))
                            items.Add(NewItem(schedule, day, schedule.WeekOfMonth, month, null));
                    break;
            }

            return items;
        }

        private static IEnumerable<DayOfWeekToRun> SelectedDays(ScheduleModel schedule)
        {
            // Distinct stops a duplicate day from writing two rows. With no day selected, the
            // single day from FirstSelectedDayOfWeek still produces one row.
            return schedule.DaysOfWeek.Any() ? schedule.DaysOfWeek.Distinct() : new[] { schedule.FirstSelectedDayOfWeek() };
        }

        private static T NewItem(ScheduleModel schedule, DayOfWeekToRun day, WeekOfMonthToRun week, MonthToRun month, byte? dayOfMonth)
        {
            return new T
            {
                ScheduledStartTime = schedule.StartTime,
                InitialStartDate = schedule.StartDate,
                EndByDate = schedule.EndDate,
                RecurrenceSkipCount = schedule.RecurrenceRate,
                ScheduledDayofWeek = (byte)day,
                ScheduledWeekofMonth = (byte)week,
                ScheduledMonth = (byte)month,
                ScheduledDayofMonth = dayOfMonth
            };
        }

        private T ReadRow(DataRow row)
        {
            var item = new T();
            foreach (DataColumn column in row.Table.Columns)
            {
                var property = m_values.TryGetProperty(column.ColumnName);
                object value = row[column];
                if (property == null || value == DBNull.Value)
                    continue;
                Type type = Nullable.GetUnderlyingType(property.DTOProperty.PropertyType) ?? property.DTOProperty.PropertyType;
                // Convert.ChangeType cannot target Nullable<>, so the underlying type is used
                // instead. Guid values are passed through as they are, because Guid does not
                // support Convert.ChangeType. A column with no matching property, or holding
                // DBNull, leaves the property at T's default.
                property.SetValue(item, type == typeof(Guid) ? value : Convert.ChangeType(value, type));
            }
            return item;
        }
    }
}
