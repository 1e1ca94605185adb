// Stand-in for the phone book directory transfer service process (transfers the switches' directory
// to the phone book). No part holds the engine; this class does no work.
using Unique.Utilities;

namespace Unique.Framework.PhoneBook
{
    /// <summary>
    /// Stand-in: the directory transfer manager is not part of this build.
    /// </summary>
    public class StandardActions
    {
        /// <summary>
        /// Sets the model state's exception to say that the directory transfer manager is not part of this build.
        /// </summary>
        public static void SyncSwitchDirectory(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("The directory transfer manager is not part of this build.");
        }

        /// <summary>
        /// Stand-in for transferring one saved directory line, AS5300 or Cisco phone to the phone book
        /// (018 DAO_PhoneBook's updates): sets the model state's exception to say that the directory
        /// transfer manager is not part of this build.
        /// </summary>
        public static void SyncSingleToDirectory(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("The directory transfer manager is not part of this build.");
        }
    }
}
