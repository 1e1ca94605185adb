using System;

using Unique.SwitchAPI.Foundation.Switch;


namespace Unique.SwitchAPI.Foundation.ChangeManager
{
    #region SwitchSyncDataManagerBase

    /// <summary>
    /// Base switch sync data manager for table-based sync data managers
    /// </summary>
    public interface ISyncDataManagerBase : ISyncDataManagerRoot , IDisposable
    {

        /// <summary>
        /// Gets a table name, required for table sync data managers
        /// </summary>
        String TableName { get; }

    }

    /// <summary>
    /// Base switch sync data manager for non-table-based sync data managers
    /// </summary>
    public interface ISyncDataManagerRoot : IDisposable
    {
        /// <summary>
        /// Gets the name of the sync data manager in English; should be a generic name like "Station" and
        /// not an instance-specific name like "Digital Station".  This is a sync manager, not a translation
        /// routine.
        /// </summary>
        String SyncDataName { get; }

        /// <summary>
        /// Gets the instance of the switch that is being synced
        /// </summary>
        SwitchInstanceBase MySwitch { get; }
    }
    #endregion // SwitchSyncDataManager
}
