/*
 * Sync manager contract with add-or-update, delete and after-all-adds steps, and lookups between
 * ID strings and Guids in both directions. It also receives a sync list through
 * SyncListInitialized, exposes a sync list property and is disposable.
 */
using System;

namespace Unique.SwitchAPI.CALTETIX.Support.Sync
{
    using Unique.SwitchAPI.Foundation.ChangeManager;
    using Unique.SwitchAPI.CALTETIX.APIHelper;

    internal interface ISyncDataManager : ISyncDataManagerBase, ISyncDataManagerRoot, IDisposable
    {
        void DoAddOrUpdate();

        void DoDelete();

        void DoAfterAllAddsAndUpdates();

        Guid LookupGuidById(string idValue);

        /// <summary>
        /// Unlike LookupGuidById, this returns a nullable Guid.
        /// </summary>
        Guid? TryLookupGuidById(string idValue);

        string LookupIDStringByGuid(Guid? recordGuid);

        string LookupIDStringByGuid(Guid recordGuid);

        string TryLookupIDStringByGuid(Guid recordGuid);

        void SyncListInitialized(CALTETIXSyncList p_SyncList);

        CALTETIXSyncList SyncList { get; }
    }
}
