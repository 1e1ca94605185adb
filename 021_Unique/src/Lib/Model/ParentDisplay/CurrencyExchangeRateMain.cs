/*
 * Extends the Display CurrencyExchangeRateMain row with four child collections keyed on its GUID.
 * VendorInvoice, VendorInvoiceExchangeRate and CurrencyExchangeRateDetail rows link via
 * CurrencyExchangeRateMainGUID, and CurrencyExchangeRateType rows link via
 * DefaultCurrencyExchangeRateMainGUID.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CurrencyExchangeRateMain : Unique.Lib.Model.Display.CurrencyExchangeRateMain
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorInvoice", TargetColumn = "CurrencyExchangeRateMainGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<VendorInvoice> VendorInvoiceRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorInvoiceExchangeRate", TargetColumn = "CurrencyExchangeRateMainGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.VendorInvoiceExchangeRate> VendorInvoiceExchangeRateRecords { get; set; }
        /// <summary>
        /// This collection uses the ParentDisplay CurrencyExchangeRateDetail, so each detail in
        /// turn carries its VendorImportedCallRecord collection.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CurrencyExchangeRateDetail", TargetColumn = "CurrencyExchangeRateMainGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<CurrencyExchangeRateDetail> CurrencyExchangeRateDetailRecords { get; set; }
        /// <summary>
        /// This one is keyed on DefaultCurrencyExchangeRateMainGUID, not on
        /// CurrencyExchangeRateMainGUID like the other three.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CurrencyExchangeRateType", TargetColumn = "DefaultCurrencyExchangeRateMainGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CurrencyExchangeRateType> CurrencyExchangeRateTypeRecords { get; set; }
    }

}
