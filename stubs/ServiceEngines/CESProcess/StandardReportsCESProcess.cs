// Stand-in for the standard report service process (builds the scheduled standard reports and
// distributes them). No part holds the engine; this class does no work.
using Unique.Utilities;

namespace Unique.Framework.StandardReports.Data
{
    /// <summary>
    /// Stand-in: the standard report distribution is not part of this build.
    /// </summary>
    public class StandardActions
    {
        /// <summary>
        /// Sets the model state's exception to say that the standard report distribution is not part of this build.
        /// </summary>
        public static void ManageCESProcess(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("The standard report distribution is not part of this build.");
        }
    }
}
