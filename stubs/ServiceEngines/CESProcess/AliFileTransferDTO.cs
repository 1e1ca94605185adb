// Stand-in for the ALI file transfer service process (WindowService.AliFileTransfer: pushes the 911 ALI
// files to a passthrough device, AliFileTransfer.Push_Port).
// Why it stays: a device conversation; the device's access class is absent and the device can't be had.
// This class does no work.
using Unique.Utilities;

namespace Unique.SwitchAPI.AliFileTransfer
{
    /// <summary>
    /// Stand-in: the ALI file transfer is not part of this build.
    /// </summary>
    public class AliFileTransferDTO
    {
        /// <summary>
        /// Sets the model state's exception to say that the ALI file transfer is not part of this build.
        /// </summary>
        public static void ManageFileTranfer(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("The ALI file transfer is not part of this build.");
        }
    }
}
