using System.Dynamic;
using Unique.DTO.Table;
using Unique.DTO.Simple;
using Unique.ServiceManagerLogging;
using Unique.Utilities;
using Unique.BusinessObject.Contracts;
using Unique.BusinessObject.Table;
using Unique.SwitchSyncAPI.Foundation;

namespace Unique.SwitchAPI.Avaya.Sync
{
    /// <summary>
    /// Declares no members and is visible only inside its assembly.
    /// </summary>
    class AvayaSyncManager
    {

    }
}
