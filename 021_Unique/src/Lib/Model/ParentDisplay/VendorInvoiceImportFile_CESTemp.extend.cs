/*
 * Reuses the Display VendorInvoiceImportFile_CESTemp columns under ParentDisplay, adding no
 * members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceImportFile_CESTemp : Unique.Lib.Model.Display.VendorInvoiceImportFile_CESTemp
    {
    }
}
