/*
 * Reuses the Display VendorMediaImportProjectFileRawDataRow columns unchanged, adding no members
 * here.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportProjectFileRawDataRow : Unique.Lib.Model.Display.VendorMediaImportProjectFileRawDataRow
    {
    }
}
