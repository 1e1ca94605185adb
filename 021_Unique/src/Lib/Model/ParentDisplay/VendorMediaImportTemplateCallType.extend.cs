/*
 * Reuses the Display VendorMediaImportTemplateCallType columns unchanged, adding no members here.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportTemplateCallType : Unique.Lib.Model.Display.VendorMediaImportTemplateCallType
    {
    }
}
