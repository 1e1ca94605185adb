/*
 * Subclasses the Display VendorImportedVendorCallTotal under ParentDisplay, marked ExplicitColumns
 * and DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.VendorImportedVendorCallTotal

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class VendorImportedVendorCallTotal : Unique.Lib.Model.Display.VendorImportedVendorCallTotal
    {
        public VendorImportedVendorCallTotal()
        {
        }
    }

    #endregion
}
