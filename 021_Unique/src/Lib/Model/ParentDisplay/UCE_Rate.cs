/*
 * Derives ParentDisplay UCE_Rate from the Display class of the same name, which has to be written
 * fully qualified because plain UCE_Rate here means this class.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UCE_Rate

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UCE_Rate : Unique.Lib.Model.Display.UCE_Rate
    {
        public UCE_Rate()
        {
        }
    }

    #endregion
}
