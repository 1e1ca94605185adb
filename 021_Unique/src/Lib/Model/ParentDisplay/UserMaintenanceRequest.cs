/*
 * Subclasses the Display UserMaintenanceRequest under ParentDisplay, marked ExplicitColumns and
 * DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserMaintenanceRequest

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserMaintenanceRequest : Unique.Lib.Model.Display.UserMaintenanceRequest
    {
        public UserMaintenanceRequest()
        {
        }
    }

    #endregion
}
