using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Bindable;
using Unique.DTO.Table.BillingPeriodRun;

namespace Unique.Framework.Billing.Dynamic.ViewModel
{
    /// <summary>
    /// The new billing run window: the fiscal year and billing period the run is made in, its run
    /// type and the vendor invoice it bills, if any.
    /// </summary>
    public class CreateBillingRunViewModel : BasePropertyManager
    {
        /// <summary>
        /// Takes the model state the "BillingRun.INSERT.BEGIN" action returned: the fiscal years
        /// under "BillingFiscalYear" and the billing periods under "BillingPeriod".
        /// </summary>
        public CreateBillingRunViewModel(Unique.Utilities.ModelState p_modelState)
        {
            this.FiscalYearList = FiscalYearItem.FromModelState(p_modelState);
            this.BillingPeriodList = FiscalYearItem.Items<Unique.DTO.Table.BillingPeriod.DTOBasic>(p_modelState, "BillingPeriod")
                .Select(dto => new BillingPeriodItem(dto)).ToList();
        }

        public List<FiscalYearItem> FiscalYearList { get; private set; }

        public List<BillingPeriodItem> BillingPeriodList { get; private set; }

        private FiscalYearItem m_fiscalYear;

        /// <summary>
        /// A billing period chosen before that belongs to another fiscal year is cleared.
        /// </summary>
        public FiscalYearItem FiscalYear
        {
            get { return m_fiscalYear; }
            set
            {
                if (this.SetPropertyField(ref m_fiscalYear, value) && this.BillingPeriod != null
                    && (value == null || this.BillingPeriod.FiscalYearGUID != value.RecordGUID))
                {
                    this.BillingPeriod = null;
                }
            }
        }

        private BillingPeriodItem m_billingPeriod;

        public BillingPeriodItem BillingPeriod
        {
            get { return m_billingPeriod; }
            set { this.SetPropertyField(ref m_billingPeriod, value); }
        }

        private BillingRunType m_billingRunType;

        public BillingRunType BillingRunType
        {
            get { return m_billingRunType; }
            set { this.SetPropertyField(ref m_billingRunType, value); }
        }

        public Guid? VendorInvoiceGUID { get; set; }

        private bool m_showBillDefaultOption;

        /// <summary>
        /// Whether the window offers to bill the default account.
        /// </summary>
        public bool ShowBillDefaultOption
        {
            get { return m_showBillDefaultOption; }
            set { this.SetPropertyField(ref m_showBillDefaultOption, value); }
        }

        private bool m_showBillAdjustmentOption;

        /// <summary>
        /// Whether the window offers an adjustment run.
        /// </summary>
        public bool ShowBillAdjustmentOption
        {
            get { return m_showBillAdjustmentOption; }
            set { this.SetPropertyField(ref m_showBillAdjustmentOption, value); }
        }

        /// <summary>
        /// Throws ApplicationException with the message for the user when no fiscal year or billing
        /// period is chosen, or the period is not one of the fiscal year's.
        /// </summary>
        public void Validate()
        {
            if (this.FiscalYear == null)
                throw new ApplicationException("Select the fiscal year of the billing run.");
            if (this.BillingPeriod == null)
                throw new ApplicationException("Select the billing period of the billing run.");
            if (this.BillingPeriod.FiscalYearGUID != this.FiscalYear.RecordGUID)
                throw new ApplicationException("The billing period is not in the selected fiscal year.");
        }

        /// <summary>
        /// The new BillingPeriodRun record, with a new GUID, for the "BillingRun.INSERT" action
        /// (the server sets its creation date).
        /// </summary>
        public DTOBasic CreateNewDTO()
        {
            return new DTOBasic
            {
                GUID = Guid.NewGuid(),
                BillingPeriodGUID = this.BillingPeriod.RecordGUID,
                BillingRunType = (byte)this.BillingRunType,
                VendorInvoiceGUID = this.VendorInvoiceGUID
            };
        }
    }
}
