/*
 * A directory-number charge row from a vendor invoice: the number, the invoice and its date, the
 * cost in base and optional foreign currency with its exchange-rate detail, four byte charge
 * types, and the billed assignment's billing dates.
 */
using System;
using Unique.CoreBase.DTO;

namespace Unique.Framework.Billing.Dynamic.Execution.ImportCallBase.Underfunded
{
    public interface IListByNumberDTO : IDTOBase
    {
        string DirectoryNumber { get; set; }
        Guid? CustomerCodeGuid { get; set; }
        Guid VendorInvoiceGUID { get; set; }
        DateTime InvoiceDate { get; set; }
        Guid? CurrencyExchangeRateDetailGUID { get; set; }
        /// <summary>
        /// Cost is required, while ForeignCurrencyCost is nullable for rows without a foreign
        /// amount.
        /// </summary>
        decimal Cost { get; set; }
        decimal? ForeignCurrencyCost { get; set; }
        byte ChargeType1 { get; set; }
        byte ChargeType2 { get; set; }
        byte ChargeType3 { get; set; }
        byte ChargeType4 { get; set; }
        DateTime? CCBilledAssignment_BillingStartDate { get; set; }
        DateTime? CCBilledAssignment_BillingEndDate { get; set; }
    }
}
