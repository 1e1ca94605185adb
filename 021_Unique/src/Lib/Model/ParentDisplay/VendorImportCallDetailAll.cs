/*
 * Subclasses the Display VendorImportCallDetailAll under ParentDisplay, marked ExplicitColumns and
 * DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.VendorImportCallDetailAll

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class VendorImportCallDetailAll : Unique.Lib.Model.Display.VendorImportCallDetailAll
    {
        public VendorImportCallDetailAll()
        {
        }
    }

    #endregion
}
