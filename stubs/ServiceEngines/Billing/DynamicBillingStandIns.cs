// Stand-ins for the dynamic billing engine's entry points that 016/018 reach in a line: the billing
// execution (ExecutionManager.CheckForAndRunBilling) and the CES bill delivery of dynamic bills
// (CESDeliveryManager.RunProcess). No part holds either engine; these classes do no work.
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
