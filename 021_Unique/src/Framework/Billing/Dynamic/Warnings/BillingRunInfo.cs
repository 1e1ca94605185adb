using System;
using NPoco = Unique.Lib.NPoco;

namespace Unique.Framework.Billing.Dynamic.Warnings
{
    /// <summary>
    /// One billing run that blocks a cost transfer, as the error check of the billing-run DAO reads
    /// it: the run's type and creation date, and for cost-transfer runs the selected invoice's
    /// number, date and payment terms (NULL when the run has no selected invoice).
    /// </summary>
    public class BillingRunInfo
    {
        [NPoco.Column("Billing_Run_Type")]
        public Unique.DTO.Table.BillingPeriodRun.BillingRunType BillingRunType { get; set; }

        [NPoco.Column("Creation_Date")]
        public DateTime CreationDate { get; set; }

        [NPoco.Column("InvoiceNumber")]
        public string InvoiceNumber { get; set; }

        [NPoco.Column("Invoice_Date")]
        public DateTime? InvoiceDate { get; set; }

        [NPoco.Column("Payment_Terms")]
        public string PaymentTerms { get; set; }
    }
}
