/*
 * Reuses the Display VendorInvoiceImportFileRawDataRow columns unchanged, adding no members here.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceImportFileRawDataRow : Unique.Lib.Model.Display.VendorInvoiceImportFileRawDataRow
    {
    }
}
