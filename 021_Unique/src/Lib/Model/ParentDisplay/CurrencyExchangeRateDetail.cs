/*
 * Adds to the Display CurrencyExchangeRateDetail row the VendorImportedCallRecord rows whose
 * CurrencyExchangeRateDetailGUID equals its GUID, held as a collection marked Ignore instead of a
 * mapped column.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CurrencyExchangeRateDetail : Unique.Lib.Model.Display.CurrencyExchangeRateDetail
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorImportedCallRecord", TargetColumn = "CurrencyExchangeRateDetailGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.VendorImportedCallRecord> VendorImportedCallRecordRecords { get; set; }
    }

}
