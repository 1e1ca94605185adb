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
        /// Loads the pending completed-job notifications into the model state (see
        /// CheckNotificationModelHelper).
        /// </summary>
        public static void CheckForNotifications(ModelState p_modelState)
        {
            using (NotificationCheckManager manager = new NotificationCheckManager())
            {
                manager.DoCheck(p_modelState);
            }
        }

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

        /// <summary>
        /// Runs the preventive maintenance jobs that are due (see JobProcessManager).
        /// </summary>
        public static void ManageCESProcess(ModelState p_modelState, Unique.Framework.Security.Model.UserPrivileges p_userPrivileges)
        {
            using (JobProcessManager manager = new JobProcessManager())
            {
                manager.DoProcess(p_modelState, p_userPrivileges, System.DateTime.Now);
            }
        }
    }
}
