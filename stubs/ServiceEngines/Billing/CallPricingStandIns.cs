// Stand-ins for the call pricing engines the reprice request runs (the QTel 5000 rate pricing and the
// UCE pricing by pricing group, whose base CallPricingBase/PricingManagerBase no part holds). They do
// no work.
using Unique.Framework.CESService;
using Unique.Framework.Security.Model;
using Unique.Utilities;

namespace Unique.Framework.CallRecord.QTelPricing
{
    /// <summary>
    /// Stand-in: the QTel 5000 call pricing engine is not part of this build.
    /// </summary>
    public class QTel5000CallRecordPricing
    {
        /// <summary>
        /// Sets the model state's exception to say that the QTel 5000 call pricing is not part of this build.
        /// </summary>
        public static void RunProcess(ServiceLogHelper p_logHelper, ModelState p_modelState, UserPrivileges p_privs)
        {
            p_modelState.Exception = new UniqueException("The QTel 5000 call pricing is not part of this build.");
        }
    }
}

namespace Unique.Framework.CallRecord.UCEPricing
{
    /// <summary>
    /// Stand-in: the call pricing by pricing group is not part of this build (021's
    /// CallRecordPricingFromPricingGroup.cs stays left out: its engine base classes are missing).
    /// </summary>
    public class CallRecordPricingFromPricingGroup
    {
        /// <summary>
        /// Sets the model state's exception to say that the pricing-group call pricing is not part of this build.
        /// </summary>
        public static void RunProcess(ServiceLogHelper p_logHelper, ModelState p_modelState, UserPrivileges p_privs)
        {
            p_modelState.Exception = new UniqueException("The pricing-group call pricing is not part of this build.");
        }
    }
}
