// Stand-in for the custom report distribution service process (WindowService.CustomReportDistribution,
// triggered by 018 BillingRun: sends the billing run's reports to their recipients by e-mail).
// Why it stays: part of the dynamic billing subsystem (DynamicBillingStandIns.cs): the reports come from
// its engine, and no table holds a schedule or the recipients. This class does no work.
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
