/*
 * Subclasses the Display VendorImportCallDetailBilled under ParentDisplay, marked ExplicitColumns
 * and DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.VendorImportCallDetailBilled

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class VendorImportCallDetailBilled : Unique.Lib.Model.Display.VendorImportCallDetailBilled
    {
        public VendorImportCallDetailBilled()
        {
        }
    }

    #endregion
}
