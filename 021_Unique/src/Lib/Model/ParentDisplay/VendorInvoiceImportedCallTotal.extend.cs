/*
 * Reuses the Display VendorInvoiceImportedCallTotal columns under ParentDisplay, adding no
 * members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceImportedCallTotal : Unique.Lib.Model.Display.VendorInvoiceImportedCallTotal
    {
    }
}
