/*
 * Subclasses the Display VendorImportedCallRecord under ParentDisplay, marked ExplicitColumns and
 * DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.VendorImportedCallRecord

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class VendorImportedCallRecord : Unique.Lib.Model.Display.VendorImportedCallRecord
    {
        public VendorImportedCallRecord()
        {
        }
    }

    #endregion
}
