// Stand-ins for the dynamic billing engine's entry points that 016/018 reach in a line: the billing
// execution (ExecutionManager.CheckForAndRunBilling) and the CES bill delivery of dynamic bills
// (CESDeliveryManager.RunProcess).
// Why they stay: the engine (imported calls, cost transfers, FB60/FV50 postings, funding, rollback) is a
// whole subsystem that no part holds and the repository does not describe beyond its interfaces; its
// delivery mails through the product's EmailManager. These classes do no work.
using Unique.Framework.Security.Model;
using Unique.Utilities;

namespace Unique.Framework.Billing.Dynamic.Execution
{
    /// <summary>
    /// Stand-in: the dynamic billing execution engine is not part of this build.
    /// </summary>
    public class ExecutionManager
    {
        /// <summary>
        /// Sets the model state's exception to say that the dynamic billing execution is not part of this build.
        /// </summary>
        public static void CheckForAndRunBilling(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("The dynamic billing execution is not part of this build.");
        }
    }
}

namespace Unique.Framework.Billing.Dynamic.Delivery
{
    /// <summary>
    /// Stand-in: the CES delivery of dynamic bills is not part of this build.
    /// </summary>
    public class CESDeliveryManager
    {
        /// <summary>
        /// Sets the model state's exception to say that the dynamic bill delivery is not part of this build.
        /// </summary>
        public static void RunProcess(ModelState p_modelState, UserPrivileges p_userPrivileges)
        {
            p_modelState.Exception = new UniqueException("The dynamic bill delivery is not part of this build.");
        }
    }
}
