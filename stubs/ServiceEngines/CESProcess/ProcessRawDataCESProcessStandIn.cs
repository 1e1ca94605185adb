// Stand-in for the process raw data service process (Unique.Framework.Collect.ProcessRawDataCESProcess, a
// first-commit class of 021 that is left out of its build: it needs the match models and the collect
// stream, which no part holds). The service calls this stand-in instead; it does no work.
using Unique.Utilities;

namespace Unique.Framework.Collect
{
    /// <summary>
    /// Stand-in for ProcessRawDataCESProcess.RunProcess: raw data processing is not part of this build.
    /// </summary>
    public class ProcessRawDataCESProcessStandIn
    {
        /// <summary>
        /// Sets the model state's exception to say that raw data processing is not part of this build.
        /// </summary>
        public static void RunProcess(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("Raw data processing is not part of this build.");
        }
    }
}
