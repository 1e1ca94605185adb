// Stand-in for the AS5300 switch sync engine (WindowService.AS5300SwitchSync: talks to the switch's admin
// services).
// Why it stays: a device conversation; only the SOAP proxy is in the repository and the switch can't be
// had. This class does no work.
using Unique.Utilities;

namespace Unique.SwitchAPI.AS5300
{
    /// <summary>
    /// Stand-in: the AS5300 switch sync is not part of this build.
    /// </summary>
    public class AS5300Sync
    {
        /// <summary>
        /// Sets the model state's exception to say that the AS5300 switch sync is not part of this build.
        /// </summary>
        public static void ManageSync(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("The AS5300 switch sync is not part of this build.");
        }
    }
}
