using Unique.DTO.Model;
using Unique.Utilities;
using SyncRequest = Unique.DTO.Table.SwitchSyncRequest;

namespace Unique.Framework.Logging.Data
{
    /// <summary>
    /// Carries the switch sync request that pending changes are sent (or a delete is scheduled)
    /// with between client and server: the request travels in the model state under
    /// "SwitchSyncRequest" (where 001 StandardSyncHelper also puts a new one), as the wrapper that
    /// tracks its changes.
    /// </summary>
    public partial class PendingChangesUpdater
    {
        public const string RequestKey = "SwitchSyncRequest";

        public static void SetRequestInModelState(ModelState modelState, DTOStateWrapper<SyncRequest.DTOBasic> request)
        {
            modelState.HashTable[RequestKey] = request;
        }

        /// <summary>
        /// The request the model state holds; null when it holds none.
        /// </summary>
        public static DTOStateWrapper<SyncRequest.DTOBasic> GetRequestFromModelState(ModelState modelState)
        {
            return modelState?.HashTable[RequestKey] as DTOStateWrapper<SyncRequest.DTOBasic>;
        }
    }
}
