/*
 * Reuses the Display VendorMediaImportList columns under ParentDisplay, adding no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportList : Unique.Lib.Model.Display.VendorMediaImportList
    {
    }
}
