/*
 * Reuses the Display VendorInvoiceExchangeRate columns under ParentDisplay, adding no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceExchangeRate : Unique.Lib.Model.Display.VendorInvoiceExchangeRate
    {
    }
}
