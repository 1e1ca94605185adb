/*
 * Re-declares the Display UFRecurringSummary under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UFRecurringSummary

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UFRecurringSummary : Unique.Lib.Model.Display.UFRecurringSummary
    {
        public UFRecurringSummary()
        {
        }
    }

    #endregion
}
