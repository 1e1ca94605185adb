using System;
using System.Collections.Generic;
using System.Linq;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.Framework.ClassicBilling.CyclePlan.Model
{
    /// <summary>
    /// The billing cycle plan of one account type: its cycles in sequence order. The first cycle's
    /// From date sets the first day (month and day) of the fiscal year.
    /// </summary>
    [Serializable]
    public class BillingCyclePlanModel
    {
        public BillingCyclePlanModel()
        {
            this.CycleList = new List<BillingCycleModel>();
        }

        public List<BillingCycleModel> CycleList { get; private set; }

        /// <summary>
        /// The first day of the fiscal year that date falls in; with no cycles the fiscal year is
        /// the calendar year.
        /// </summary>
        public DateTime FiscalYearStart(DateTime date)
        {
            BillingCycleModel first = this.CycleList.OrderBy(c => c.Sequence).FirstOrDefault();
            int month = first == null ? 1 : first.FromDate.Month;
            int day = first == null ? 1 : Math.Min(first.FromDate.Day, DateTime.DaysInMonth(date.Year, month));
            var start = new DateTime(date.Year, month, day);
            return date.Date < start ? start.AddYears(-1) : start;
        }
    }

    /// <summary>
    /// One billing cycle (a BillingCyclePlan row).
    /// </summary>
    [Serializable]
    [TableOrView("BillingCyclePlan")]
    public class BillingCycleModel : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// The first cycle of the fiscal year has the lowest sequence.
        /// </summary>
        [Column("Sequence")]
        public byte Sequence { get; set; }

        [Column("From_Date")]
        public DateTime FromDate { get; set; }

        [Column("To_Date")]
        public DateTime ToDate { get; set; }

        [Column("Billing_Date")]
        public DateTime BillingDate { get; set; }

        [Column("Due_Date")]
        public DateTime DueDate { get; set; }

        [Column("Account_Type")]
        public byte AccountType { get; set; }
    }
}
