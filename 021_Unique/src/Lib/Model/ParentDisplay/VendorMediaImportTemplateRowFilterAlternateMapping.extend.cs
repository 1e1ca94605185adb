/*
 * Reuses the Display VendorMediaImportTemplateRowFilterAlternateMapping columns unchanged, adding
 * no members under ParentDisplay.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportTemplateRowFilterAlternateMapping : Unique.Lib.Model.Display.VendorMediaImportTemplateRowFilterAlternateMapping
    {
    }
}
