/*
 * Reuses the Display VendorInvoiceCallChargeDetailBilled columns unchanged, adding no members
 * here.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceCallChargeDetailBilled : Unique.Lib.Model.Display.VendorInvoiceCallChargeDetailBilled
    {
    }
}
