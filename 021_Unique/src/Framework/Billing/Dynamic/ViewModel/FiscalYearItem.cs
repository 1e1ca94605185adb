using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Unique.Framework.Billing.Dynamic.ViewModel
{
    /// <summary>
    /// A fiscal year as the billing period and billing run windows offer it: its range and the
    /// default account that a run in it bills against.
    /// </summary>
    public class FiscalYearItem
    {
        public FiscalYearItem(Unique.DTO.Table.BillingFiscalYear.DTOBasic dto)
        {
            this.RecordGUID = dto.GUID;
            this.Name = dto.FiscalYearName;
            this.StartDateValue = dto.FiscalYearStartDate;
            this.EndDateValue = dto.FiscalYearEndDate;
            this.DefaultAccGUID = dto.DefaultAccountGUID;
        }

        public Guid RecordGUID { get; private set; }
        public string Name { get; private set; }
        public DateTime StartDateValue { get; private set; }
        public DateTime EndDateValue { get; private set; }
        public Guid? DefaultAccGUID { get; private set; }

        public override string ToString()
        {
            return this.Name;
        }

        /// <summary>
        /// The fiscal years the insert-begin action put under "BillingFiscalYear" (newest first, as
        /// loaded); an empty list when the key is missing.
        /// </summary>
        internal static List<FiscalYearItem> FromModelState(Unique.Utilities.ModelState p_modelState)
        {
            return Items<Unique.DTO.Table.BillingFiscalYear.DTOBasic>(p_modelState, "BillingFiscalYear")
                .Select(dto => new FiscalYearItem(dto)).ToList();
        }

        internal static IEnumerable<T> Items<T>(Unique.Utilities.ModelState p_modelState, string key)
        {
            var list = p_modelState.HashTable[key] as IEnumerable;
            return list == null ? Enumerable.Empty<T>() : list.OfType<T>();
        }
    }

    /// <summary>
    /// A billing period that a new billing run can be created in.
    /// </summary>
    public class BillingPeriodItem
    {
        public BillingPeriodItem(Unique.DTO.Table.BillingPeriod.DTOBasic dto)
        {
            this.RecordGUID = dto.GUID;
            this.FiscalYearGUID = dto.FiscalYearGUID;
            this.StartDate = dto.BillingStartDate;
            this.EndDate = dto.BillingEndDate;
        }

        public Guid RecordGUID { get; private set; }
        public Guid? FiscalYearGUID { get; private set; }
        public DateTime StartDate { get; private set; }
        public DateTime EndDate { get; private set; }

        public override string ToString()
        {
            return this.StartDate.ToShortDateString() + " - " + this.EndDate.ToShortDateString();
        }
    }
}
