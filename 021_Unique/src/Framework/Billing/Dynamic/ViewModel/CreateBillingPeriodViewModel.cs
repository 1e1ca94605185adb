using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Bindable;

namespace Unique.Framework.Billing.Dynamic.ViewModel
{
    /// <summary>
    /// The new billing period window: a fiscal year and the period's dates, checked against the
    /// fiscal year and its last billing period before the new record is built.
    /// </summary>
    public class CreateBillingPeriodViewModel : BasePropertyManager
    {
        /// <summary>
        /// The last period end date of each fiscal year, from the "DTOList" of the insert-begin
        /// action.
        /// </summary>
        private readonly List<Unique.DTO.Table.BillingPeriod.DTOEndDateByFY> m_lastPeriods;

        /// <summary>
        /// Takes the model state the "BillingPeriod.INSERT.BEGIN" action returned: the fiscal years
        /// under "BillingFiscalYear" and the last billing periods under "DTOList".
        /// </summary>
        public CreateBillingPeriodViewModel(Unique.Utilities.ModelState p_modelState)
        {
            this.FiscalYearList = FiscalYearItem.FromModelState(p_modelState);
            m_lastPeriods = FiscalYearItem.Items<Unique.DTO.Table.BillingPeriod.DTOEndDateByFY>(p_modelState, "DTOList").ToList();
        }

        public List<FiscalYearItem> FiscalYearList { get; private set; }

        private FiscalYearItem m_fiscalYear;

        /// <summary>
        /// Choosing a fiscal year proposes the start date: the day after the year's last billing
        /// period, or the year's first day when it has none.
        /// </summary>
        public FiscalYearItem FiscalYear
        {
            get { return m_fiscalYear; }
            set
            {
                if (this.SetPropertyField(ref m_fiscalYear, value) && value != null)
                {
                    DateTime? lastEnd = this.LastPeriodEnd(value);
                    this.StartDate = lastEnd.HasValue ? lastEnd.Value.Date.AddDays(1) : value.StartDateValue.Date;
                }
            }
        }

        private DateTime? m_startDate;

        public DateTime? StartDate
        {
            get { return m_startDate; }
            set { this.SetPropertyField(ref m_startDate, value); }
        }

        private DateTime? m_endDate;

        public DateTime? EndDate
        {
            get { return m_endDate; }
            set { this.SetPropertyField(ref m_endDate, value); }
        }

        /// <summary>
        /// The latest end date of the fiscal year's billing periods; null when it has none.
        /// </summary>
        private DateTime? LastPeriodEnd(FiscalYearItem fiscalYear)
        {
            var ends = m_lastPeriods.Where(p => p.FiscalYearGUID == fiscalYear.RecordGUID).Select(p => p.BillingEndDate).ToList();
            if (ends.Count == 0) return null;
            return ends.Max();
        }

        /// <summary>
        /// Throws ApplicationException with the message for the user when the period cannot be
        /// created: no fiscal year or date, an end before the start, dates outside the fiscal year,
        /// or a start that is not after the fiscal year's last billing period.
        /// </summary>
        public void Validate()
        {
            if (this.FiscalYear == null)
                throw new ApplicationException("Select the fiscal year of the billing period.");
            if (!this.StartDate.HasValue || !this.EndDate.HasValue)
                throw new ApplicationException("Enter the start and end dates of the billing period.");

            DateTime start = this.StartDate.Value.Date;
            DateTime end = this.EndDate.Value.Date;
            if (end < start)
                throw new ApplicationException("The end date must not be before the start date.");
            if (start < this.FiscalYear.StartDateValue.Date || end > this.FiscalYear.EndDateValue.Date)
                throw new ApplicationException(string.Format("The billing period must fall within the fiscal year {0} ({1:d} - {2:d}).",
                    this.FiscalYear.Name, this.FiscalYear.StartDateValue, this.FiscalYear.EndDateValue));

            DateTime? lastEnd = this.LastPeriodEnd(this.FiscalYear);
            if (lastEnd.HasValue && start <= lastEnd.Value.Date)
                throw new ApplicationException(string.Format("The billing period must start after the last billing period of the fiscal year, which ends on {0:d}.", lastEnd.Value));
        }

        /// <summary>
        /// The new BillingPeriod record, with a new GUID, for the "BillingPeriod.INSERT" action.
        /// </summary>
        public Unique.DTO.Table.BillingPeriod.DTOBasic CreateNewDTO()
        {
            return new Unique.DTO.Table.BillingPeriod.DTOBasic
            {
                GUID = Guid.NewGuid(),
                BillingStartDate = this.StartDate.Value.Date,
                BillingEndDate = this.EndDate.Value.Date,
                FiscalYearGUID = this.FiscalYear.RecordGUID
            };
        }
    }
}
