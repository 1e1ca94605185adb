// Stand-in for the QTel 5000 call pricing engine that the reprice request runs when the call pricing
// source is QTel 5000: its rating rules and rate data are described nowhere in the repository. (The
// UCE pricing by pricing group is 021 Framework/CallRecord/UCEPricing.)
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
