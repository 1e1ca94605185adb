/*
 * Extends the Display VendorInvoiceImportFile with four child collections. Each is declared by a
 * ForeignKey attribute that links this file's GUID to a column in another table. Ignore keeps them
 * out of column mapping, and nothing here assigns them, so they stay null until set.
 */
using Unique.Lib.NPoco;
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceImportFile : Unique.Lib.Model.Display.VendorInvoiceImportFile
    {
        /// <summary>
        /// The link column here is VendorImportFileGUID, not VendorInvoiceImportFileGUID as in the
        /// next two collections.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorInvoiceImportedCharge", TargetColumn = "VendorImportFileGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.VendorInvoiceImportedCharge> VendorInvoiceImportedChargeRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorInvoiceImportFileAssociatedFilters", TargetColumn = "VendorInvoiceImportFileGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.VendorInvoiceImportFileAssociatedFilter> VendorInvoiceImportFileAssociatedFilterRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorInvoiceImportFileRawDataRow", TargetColumn = "VendorInvoiceImportFileGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.VendorInvoiceImportFileRawDataRow> VendorInvoiceImportFileRawDataRowRecords { get; set; }

        /// <summary>
        /// Call records link through VendorInvoiceFileGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorImportedCallRecord", TargetColumn = "VendorInvoiceFileGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.VendorImportedCallRecord> VendorImportedCallRecordRecords { get; set; }
    }
}
