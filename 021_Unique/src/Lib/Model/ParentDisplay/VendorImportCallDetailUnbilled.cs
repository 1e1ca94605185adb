/*
 * Subclasses the Display VendorImportCallDetailUnbilled under ParentDisplay, marked
 * ExplicitColumns and DisplayModel, adding only an empty parameterless constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.VendorImportCallDetailUnbilled

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class VendorImportCallDetailUnbilled : Unique.Lib.Model.Display.VendorImportCallDetailUnbilled
    {
        public VendorImportCallDetailUnbilled()
        {
        }
    }

    #endregion
}
