using System;
using System.Globalization;

namespace Unique.Framework.AutoNumber.Model.Parts
{
    /// <summary>
    /// The component's running number, zero-padded to the raw text ("00000" gives five digits).
    /// It starts again at the settings' ResetIncrementValue when the date the number is made on
    /// falls in another period (day, month or year) than the last number's.
    /// </summary>
    public abstract class IncrementPartBase : MaskPartBase, IIncrementPart
    {
        protected IncrementPartBase(string key, string label, string userHelpText) : base(key, label, userHelpText)
        {
            for (int digits = 3; digits <= 8; digits++)
                this.Options.Add(new Option(digits + " digits", new string('0', digits)));
        }

        public override bool IsIncrementPart
        {
            get { return true; }
        }

        /// <summary>
        /// Whether both dates are in the same period of this part.
        /// </summary>
        protected abstract bool SamePeriod(ParseSettings settings, DateTime lastUpdate, DateTime activeDate);

        /// <summary>
        /// A component that never made a number keeps its current increment.
        /// </summary>
        public bool ShouldIncrementReset(ParseSettings settings, DateTime activeDate)
        {
            if (!settings.LastIncrementUpdate.HasValue) return false;
            return !this.SamePeriod(settings, settings.LastIncrementUpdate.Value, activeDate);
        }

        /// <summary>
        /// The increment the next number uses; an empty current increment counts as 1.
        /// </summary>
        public string GetNextIncrement(ParseSettings settings, DateTime activeDate)
        {
            if (this.ShouldIncrementReset(settings, activeDate)) return settings.ResetIncrementValue.ToString(CultureInfo.InvariantCulture);
            return string.IsNullOrEmpty(settings.CurrentIncrement) ? "1" : settings.CurrentIncrement;
        }

        /// <summary>
        /// Uses the next increment and moves the settings on to the one after, dated activeDate.
        /// </summary>
        public override string Parse(ParseArgs args, ParseSettings settings, DateTime activeDate)
        {
            int value = int.Parse(this.GetNextIncrement(settings, activeDate), CultureInfo.InvariantCulture);
            settings.CurrentIncrement = (value + 1).ToString(CultureInfo.InvariantCulture);
            settings.LastIncrementUpdate = activeDate;
            return value.ToString(this.Text, CultureInfo.InvariantCulture);
        }

        public override void Validate()
        {
            if (string.IsNullOrEmpty(this.Text) || this.Text.Trim('0').Length > 0)
                throw new ApplicationException(string.Format("The {0} part must be set as zeros, one for each digit.", this.Label));
        }
    }

    public class CalendarYearIncrementPart : IncrementPartBase
    {
        public const string PartKey = "INCYEAR";

        public CalendarYearIncrementPart() : base(PartKey, "Yearly Increment", "Adds a running number that starts again each calendar year.")
        {
        }

        protected override bool SamePeriod(ParseSettings settings, DateTime lastUpdate, DateTime activeDate)
        {
            return lastUpdate.Year == activeDate.Year;
        }
    }

    public class MonthIncrementPart : IncrementPartBase
    {
        public const string PartKey = "INCMONTH";

        public MonthIncrementPart() : base(PartKey, "Monthly Increment", "Adds a running number that starts again each month.")
        {
        }

        protected override bool SamePeriod(ParseSettings settings, DateTime lastUpdate, DateTime activeDate)
        {
            return lastUpdate.Year == activeDate.Year && lastUpdate.Month == activeDate.Month;
        }
    }

    public class DayIncrementPart : IncrementPartBase
    {
        public const string PartKey = "INCDAY";

        public DayIncrementPart() : base(PartKey, "Daily Increment", "Adds a running number that starts again each day.")
        {
        }

        protected override bool SamePeriod(ParseSettings settings, DateTime lastUpdate, DateTime activeDate)
        {
            return lastUpdate.Date == activeDate.Date;
        }
    }

    /// <summary>
    /// Starts again each fiscal year, whose first day the official billing cycle plan gives.
    /// </summary>
    public class FiscalYearIncrementPart : IncrementPartBase
    {
        public const string PartKey = "INCFISCALYEAR";

        public FiscalYearIncrementPart() : base(PartKey, "Fiscal Year Increment", "Adds a running number that starts again each fiscal year.")
        {
        }

        protected override bool SamePeriod(ParseSettings settings, DateTime lastUpdate, DateTime activeDate)
        {
            var plan = settings.OfficialBilling ?? new ClassicBilling.CyclePlan.Model.BillingCyclePlanModel();
            return plan.FiscalYearStart(lastUpdate) == plan.FiscalYearStart(activeDate);
        }
    }
}
