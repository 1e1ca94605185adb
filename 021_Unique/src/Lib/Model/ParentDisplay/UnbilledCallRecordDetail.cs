/*
 * Re-declares the Display UnbilledCallRecordDetail under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty parameterless constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UnbilledCallRecordDetail

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UnbilledCallRecordDetail : Unique.Lib.Model.Display.UnbilledCallRecordDetail
    {
        public UnbilledCallRecordDetail()
        {
        }
    }

    #endregion
}
