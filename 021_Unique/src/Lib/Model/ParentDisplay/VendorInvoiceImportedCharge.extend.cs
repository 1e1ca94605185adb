/*
 * Reuses the Display VendorInvoiceImportedCharge columns under ParentDisplay, adding no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceImportedCharge : Unique.Lib.Model.Display.VendorInvoiceImportedCharge
    {
    }
}
