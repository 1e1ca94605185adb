// Stand-in for the custom report distribution service process (runs the scheduled custom reports and
// sends them to their recipients). No part holds the engine; this class does no work.
using Unique.Framework.Security.Model;
using Unique.Utilities;

namespace Unique.Framework.CustomReport
{
    /// <summary>
    /// Stand-in: the custom report distribution is not part of this build.
    /// </summary>
    public class DistributeReportCESProcess
    {
        /// <summary>
        /// Sets the model state's exception to say that the custom report distribution is not part of this build.
        /// </summary>
        public static void DoProcess(ModelState p_modelState, UserPrivileges p_userPrivileges)
        {
            p_modelState.Exception = new UniqueException("The custom report distribution is not part of this build.");
        }
    }
}
