// Stand-in for the preventive maintenance job service process (runs the due jobs: creates the work
// orders of each job's template for its associated records and sends the job e-mails; the order
// creation engine is not held by any part). The 021 class Unique.Framework.PreventiveMaintenanceJob.Data.StandardActions
// has no such member, so the service calls this stand-in; it does no work.
using Unique.Framework.Security.Model;
using Unique.Utilities;

namespace Unique.Framework.PreventiveMaintenanceJob.Data
{
    /// <summary>
    /// Stand-in for StandardActions.ManageCESProcess: preventive maintenance job processing is not part of this build.
    /// </summary>
    public class PreventiveMaintenanceJobCESProcessStandIn
    {
        /// <summary>
        /// Sets the model state's exception to say that preventive maintenance job processing is not part of this build.
        /// </summary>
        public static void ManageCESProcess(ModelState p_modelState, UserPrivileges p_userPrivileges)
        {
            p_modelState.Exception = new UniqueException("Preventive maintenance job processing is not part of this build.");
        }
    }
}
