/*
 * Derives a ParentDisplay UCE_ExchangeRate from the Display class of that name, marked
 * ExplicitColumns and DisplayModel, with no added members.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UCE_ExchangeRate

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UCE_ExchangeRate : Unique.Lib.Model.Display.UCE_ExchangeRate
    {
        public UCE_ExchangeRate()
        {
        }
    }

    #endregion
}
