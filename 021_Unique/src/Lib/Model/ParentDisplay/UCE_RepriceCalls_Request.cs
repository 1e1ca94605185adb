namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UCE_RepriceCalls_Request

    /// <summary>
    /// Subclasses the Display UCE_RepriceCalls_Request under ParentDisplay with the ExplicitColumns
    /// and DisplayModel attributes and only an empty constructor.
    /// </summary>
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UCE_RepriceCalls_Request : Unique.Lib.Model.Display.UCE_RepriceCalls_Request
    {
        public UCE_RepriceCalls_Request()
        {
        }
    }

    #endregion
}
