/*
 * Exercises the auto-number mask. MaskBuilder splits a mask string into keyed parts and can write
 * the mask back as text. Parse combines ParseArgs (prefix and organisation name) with
 * ParseSettings (current increment and last update) into a number, then stores the next increment
 * back into the settings. The increment parts decide whether a new period resets the count.
 * Invalid masks must surface as ApplicationException, either from the constructor or from
 * Validate.
 */
using System;
using System.Linq;
using Unique.DTO.Table.AutoNumberSchema;
using Unique.Framework.AutoNumber.Model;
using Unique.Framework.AutoNumber.Model.Parts;
using Xunit;

namespace UniqueCAIRSWPF.Tests
{
    public class AutoNumberMaskTests
    {
        [Fact]
        public void AMaskIsReadIntoPartsWrittenBackAndParsedIntoANumberThatMovesTheIncrementOn()
        {
            // Literal text outside braces becomes TEXT parts, so this mask yields four parts in
            // order. MaskText must rebuild the exact string for the later Parser round trip to
            // hold.
            var builder = new MaskBuilder("WO-{ORG}-{INCYEAR:0000}");
            Assert.Equal(new[] { "TEXT", "ORG", "TEXT", "INCYEAR" }, builder.LstPart.Select(p => p.Key));
            Assert.Equal("WO-{ORG}-{INCYEAR:0000}", builder.MaskText());
            Assert.True(builder.HasIncrementPart);

            var settings = ParseSettings.GetDefault(Component.Work_Order);
            settings.CurrentIncrement = "41";
            // With the last update set to the present moment, the expected output uses 41
            // unchanged, padded to four digits by the 0000 format.
            settings.LastIncrementUpdate = DateTime.Now;
            var args = new ParseArgs(Component.Work_Order) { OrgName = "NOC", Prefix = "X" };

            // Worked trace: prefix X goes before the mask, {ORG} becomes NOC and 41 formatted with
            // 0000 becomes 0041. The call then writes 42 into settings, which the next assertion
            // checks.
            Assert.Equal("XWO-NOC-0041", builder.Parse(args, settings));
            Assert.Equal("42", settings.CurrentIncrement);
            // A fresh Parser over the rebuilt mask text with increment 42 must give the same
            // layout, so MaskText output parses like the original mask.
            Assert.Equal("XWO-NOC-0042", new Parser().Parse(args, new ParseSettings { Mask = builder.MaskText(), CurrentIncrement = "42" }));
        }

        [Fact]
        public void AnIncrementStartsAgainInANewPeriod()
        {
            // The last update is the final day of a month and the parse date is the first day of
            // the next. A monthly part therefore crosses a period boundary while a calendar-year
            // part does not.
            var settings = new ParseSettings { CurrentIncrement = "17", ResetIncrementValue = 1, LastIncrementUpdate = new DateTime(2026, 1, 31) };
            var monthly = new MonthIncrementPart();
            var yearly = new CalendarYearIncrementPart();

            Assert.True(monthly.ShouldIncrementReset(settings, new DateTime(2026, 2, 1)));
            // On reset GetNextIncrement returns ResetIncrementValue (1); otherwise it returns the
            // current value 17 unchanged.
            Assert.Equal("1", monthly.GetNextIncrement(settings, new DateTime(2026, 2, 1)));
            Assert.False(yearly.ShouldIncrementReset(settings, new DateTime(2026, 2, 1)));
            Assert.Equal("17", yearly.GetNextIncrement(settings, new DateTime(2026, 2, 1)));
        }

        [Fact]
        public void TheFiscalYearIncrementFollowsTheCyclePlansFirstDay()
        {
            var plan = new Unique.Framework.ClassicBilling.CyclePlan.Model.BillingCyclePlanModel();
            plan.CycleList.Add(new Unique.Framework.ClassicBilling.CyclePlan.Model.BillingCycleModel { Sequence = 1, FromDate = new DateTime(2025, 10, 1) });
            // The plan's first cycle starts the fiscal year on the first of October, and the last
            // update falls on the day before a new fiscal year. A date at the start of the earlier
            // fiscal year gives no reset, while the first day of the following one does.
            var settings = new ParseSettings { CurrentIncrement = "5", ResetIncrementValue = 1, LastIncrementUpdate = new DateTime(2026, 9, 30), OfficialBilling = plan };
            var part = new FiscalYearIncrementPart();

            Assert.False(part.ShouldIncrementReset(settings, new DateTime(2025, 10, 1)));
            Assert.True(part.ShouldIncrementReset(settings, new DateTime(2026, 10, 1)));
        }

        [Fact]
        public void AnInvalidMaskIsRefused()
        {
            // Unknown part names and an unclosed brace fail as soon as the mask is read. The
            // remaining masks construct, but Validate refuses them: INCDAY together with INCMONTH,
            // a non-numeric RANDOM length, and an empty mask.
            Assert.Throws<ApplicationException>(() => new MaskBuilder("A{NOPART}"));
            Assert.Throws<ApplicationException>(() => new MaskBuilder("A{DATE:yy"));
            Assert.Throws<ApplicationException>(() => new MaskBuilder("{INCDAY:000}{INCMONTH:000}").Validate());
            Assert.Throws<ApplicationException>(() => new MaskBuilder("{RANDOM:x}").Validate());
            Assert.Throws<ApplicationException>(() => new MaskBuilder(string.Empty).Validate());
        }

        [Fact]
        public void RandomDigitsAreLeftOutWhenBypassed()
        {
            var builder = new MaskBuilder("{RANDOM:6}{JULIAN:ddd}");
            var args = new ParseArgs();
            // Six random digits plus a three-digit day of year make exactly nine digits.
            Assert.Matches("^[0-9]{9}$", builder.Parse(args, new ParseSettings()));
            args.BypassRandomValue = true;
            // With BypassRandomValue set, the RANDOM part contributes nothing and only the
            // zero-padded day of year remains.
            Assert.Equal(DateTime.Now.DayOfYear.ToString("000"), builder.Parse(args, new ParseSettings()));
        }
    }
}
