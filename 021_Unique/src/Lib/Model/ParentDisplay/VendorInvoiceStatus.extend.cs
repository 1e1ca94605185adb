/*
 * Adds to the Display VendorInvoiceStatus the invoices whose VendorInvoiceStatusGUID equals this
 * status's GUID. They are typed as ParentDisplay invoices, which carry their own child
 * collections.
 */
using Unique.Lib.NPoco;
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceStatus : Unique.Lib.Model.Display.VendorInvoiceStatus
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorInvoice", TargetColumn = "VendorInvoiceStatusGUID")]
        [Ignore]
        public IEnumerable<VendorInvoice> VendorInvoiceRecords { get; set; }
    }
}
