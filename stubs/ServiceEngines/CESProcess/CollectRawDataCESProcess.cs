// Stand-in for the collect raw data service process (WindowService.CollectRawData: reads the raw call
// records of each collect source from its collector or switch, CollectSource.SwitchGUID,
// CollectBlock.Remote_File_Path).
// Why it stays: a device conversation; no file gives the source's protocol. (Raw files picked by hand
// are stored by the real Collect.UploadManager.) This class does no work.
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
