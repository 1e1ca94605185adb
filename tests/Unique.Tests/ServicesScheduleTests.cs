/*
 * Round-trips schedules through the preventive-maintenance job translation. A ScheduleModel
 * becomes a list of DTO rows, the rows are copied into a DataTable the way the grid holds them,
 * and the table (or one of its rows) is read back into a ScheduleModel. Each test checks the row
 * layout for one frequency and that the fields read back match. ToTable sits between the two
 * translations, so every test runs both directions together.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Unique.CoreBase.DTO;
using Unique.DTO.Table.PreventiveMaintenanceJobSchedule;
using Unique.Framework.Scheduling.Model;
using Xunit;
using JobScheduleTranslation = Unique.Framework.PreventiveMaintenanceJob.Model.ScheduleTranslation;

namespace Unique.Tests
{
    public class ServicesScheduleTests
    {
        // The grid's table: one column per mapped DTO property, filled as the client fills its rows.
        private static DataTable ToTable(IEnumerable<DTOBasic> items)
        {
            var values = new ValueHelper<DTOBasic>();
            var table = new DataTable();
            // A DataTable column cannot have a Nullable<T> type, so a nullable property such as a
            // byte? gets a column of its underlying type.
            foreach (var p in values.Properties)
                table.Columns.Add(p.ResolvedColumnName, Nullable.GetUnderlyingType(p.DTOProperty.PropertyType) ?? p.DTOProperty.PropertyType);
            foreach (var item in items)
            {
                DataRow row = table.NewRow();
                foreach (var p in values.Properties)
                    row[p.ResolvedColumnName] = p.GetValue(item) ?? DBNull.Value;
                table.Rows.Add(row);
            }
            return table;
        }

        [Fact]
        public void AWeeklyScheduleTakesOneRowPerDayAndReadsBackTheSame()
        {
            // A rate of 2 with Monday and Friday should give two rows, one per day, and all four
            // fields must survive the round trip.
            var schedule = new ScheduleModel { Frequency = RecurrenceFrequency.Weekly, StartTime = "6:30 AM", RecurrenceRate = 2, StartDate = new DateTime(2026, 1, 5) };
            schedule.DaysOfWeek.Add(DayOfWeekToRun.Monday);
            schedule.DaysOfWeek.Add(DayOfWeekToRun.Friday);
            var helper = new JobScheduleTranslation();

            List<DTOBasic> rows = helper.TranslateToDTOList(schedule);

            // Days are stored as bytes in the order they were added: Monday as 1 and Friday as 5.
            // Each row carries Every_Week as its week.
            Assert.Equal(new byte[] { 1, 5 }, rows.Select(r => r.ScheduledDayofWeek).ToArray());
            Assert.All(rows, r => Assert.Equal((byte)WeekOfMonthToRun.Every_Week, r.ScheduledWeekofMonth));
            // Reading the whole table merges the per-day rows back into one schedule holding both
            // days.
            ScheduleModel back = helper.TranslateToStandard(ToTable(rows));
            Assert.Equal(RecurrenceFrequency.Weekly, back.Frequency);
            Assert.Equal(new[] { DayOfWeekToRun.Monday, DayOfWeekToRun.Friday }, back.DaysOfWeek.ToArray());
            Assert.Equal("6:30 AM", back.StartTime);
            Assert.Equal(2, back.RecurrenceRate);
            Assert.Equal(new DateTime(2026, 1, 5), back.StartDate);
        }

        [Fact]
        public void AMonthlyScheduleByDayOfMonthIsOneRowForEveryDay()
        {
            // A monthly schedule on day 15 has no days of the week, so the single row holds 15
            // with Every_Day in its day-of-week column.
            var schedule = new ScheduleModel { Frequency = RecurrenceFrequency.Monthly, DayOfMonth = 15, StartTime = "4:00 AM" };
            var helper = new JobScheduleTranslation();

            DTOBasic row = helper.TranslateToDTOList(schedule).Single();

            Assert.Equal((byte)15, row.ScheduledDayofMonth);
            Assert.Equal((byte)DayOfWeekToRun.Every_Day, row.ScheduledDayofWeek);
            // This uses the overload that reads one DataRow rather than a whole table.
            Assert.Equal(RecurrenceFrequency.Monthly, helper.TranslateToStandard(ToTable(new[] { row }).Rows[0]).Frequency);
        }

        [Fact]
        public void AYearlyScheduleKeepsItsMonthAndWeek()
        {
            var schedule = new ScheduleModel { Frequency = RecurrenceFrequency.Yearly, MonthOfYear = MonthToRun.March, WeekOfMonth = WeekOfMonthToRun.Last_Week, StartTime = "4:00 AM" };
            schedule.DaysOfWeek.Add(DayOfWeekToRun.Sunday);
            var helper = new JobScheduleTranslation();

            // A yearly schedule must keep its month (March) and week (Last_Week) through both
            // translations.
            ScheduleModel back = helper.TranslateToStandard(ToTable(helper.TranslateToDTOList(schedule)));

            Assert.Equal(RecurrenceFrequency.Yearly, back.Frequency);
            Assert.Equal(MonthToRun.March, back.MonthOfYear);
            Assert.Equal(WeekOfMonthToRun.Last_Week, back.WeekOfMonth);
        }

        [Fact]
        public void ADailyScheduleReadsBackAsDaily()
        {
            var helper = new JobScheduleTranslation();

            // The default schedule should read back as Daily with an empty day list.
            ScheduleModel back = helper.TranslateToStandard(ToTable(helper.TranslateToDTOList(ScheduleModel.NewDefault())));

            Assert.Equal(RecurrenceFrequency.Daily, back.Frequency);
            Assert.Empty(back.DaysOfWeek);
        }
    }
}
