// Stand-in for the 911 interface service run (the 018 class Interface911, Run911InterfaceFromService, a
// first-commit class left out of its build: it writes the NENA/CSV 911 files through the 911 interface
// loader and format managers of 021 (InterfaceDataLoader, FormatManager, Interface911FieldHelper), which
// no part holds whole). The service calls this stand-in instead; it does no work.
using Unique.Utilities;

namespace Unique.Framework.SystemSetting.Data.Interface911
{
    /// <summary>
    /// Stand-in for Interface911.Run911InterfaceFromService: the 911 interface is not part of this build.
    /// </summary>
    public class Interface911StandIn
    {
        /// <summary>
        /// Sets the model state's exception to say that the 911 interface is not part of this build.
        /// </summary>
        public static void Run911InterfaceFromService(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("The 911 interface is not part of this build.");
        }
    }
}
