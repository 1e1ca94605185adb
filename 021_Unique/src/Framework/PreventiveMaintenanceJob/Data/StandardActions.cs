using Unique.Utilities;

namespace Unique.Framework.PreventiveMaintenanceJob.Data
{
    /// <summary>
    /// Static entry points for preventive maintenance job actions; each call creates and disposes
    /// its own manager.
    /// </summary>
    public class StandardActions
    {
        /// <summary>
        /// Clears the completed-job notification of the job whose GUID the model state holds
        /// under "GUID".
        /// </summary>
        public static void ClearNotification(ModelState p_modelState)
        {
            using (ClearNotificationManager manager = new ClearNotificationManager())
            {
                manager.DoClear(p_modelState);
            }
        }
    }
}
