/*
 * Reuses the Display VendorMediaImportProjectGroupList columns unchanged, adding no members here.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportProjectGroupList : Unique.Lib.Model.Display.VendorMediaImportProjectGroupList
    {
    }
}
