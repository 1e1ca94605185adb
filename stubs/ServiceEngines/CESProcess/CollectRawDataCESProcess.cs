// Stand-in for the collect raw data service process (reads the raw records of each collect source). No
// part holds the engine; this class does no work.
using Unique.Utilities;

namespace Unique.Framework.Collect
{
    /// <summary>
    /// Stand-in: raw data collection is not part of this build.
    /// </summary>
    public class CollectRawDataCESProcess
    {
        /// <summary>
        /// Sets the model state's exception to say that raw data collection is not part of this build.
        /// </summary>
        public static void RunProcess(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("Raw data collection is not part of this build.");
        }
    }
}
