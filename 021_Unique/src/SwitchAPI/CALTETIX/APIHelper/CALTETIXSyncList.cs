using System.Collections.Generic;
using Unique.SwitchAPI.Foundation.ChangeManager;

namespace Unique.SwitchAPI.CALTETIX.APIHelper
{
    /// <summary>
    /// The sync data managers of one CALTETIX switch sync. Each manager is handed the list once all
    /// are created (ISyncDataManager.SyncListInitialized), so it can reach the others.
    /// </summary>
    public class CALTETIXSyncList : List<ISyncDataManagerRoot>
    {
    }
}
