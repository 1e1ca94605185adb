/*
 * Extends the Display VendorInvoice with three child collections, each declared by a ForeignKey
 * attribute that links this invoice's GUID to an invoice column in another table. Ignore keeps the
 * collections out of column mapping.
 */
using Unique.Lib.NPoco;
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoice : Unique.Lib.Model.Display.VendorInvoice
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorInvoiceExchangeRate", TargetColumn = "VendorInvoiceGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.VendorInvoiceExchangeRate> VendorInvoiceExchangeRateRecords { get; set; }

        /// <summary>
        /// The unqualified type resolves to the ParentDisplay VendorInvoiceImportFile, so each file
        /// can carry its own child collections.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorInvoiceImportFile", TargetColumn = "VendorInvoiceGUID")]
        [Ignore]
        public IEnumerable<VendorInvoiceImportFile> VendorInvoiceImportFileRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorInvoiceImportFile_CESTemp", TargetColumn = "VendorInvoiceGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.VendorInvoiceImportFile_CESTemp> VendorInvoiceImportFile_CESTempRecords { get; set; }
    }
}
