using System;

namespace Unique.SwitchAPI.CALTETIX.Support.Sync.Base
{
    using APIPolicyDefaultValueSource= Unique.SwitchAPI.CALTETIX.APIHelper.API.APIHelper.APIPolicyDefaultValueSource;
    using Unique.SwitchAPI.CALTETIX.Presentation.ConfigFile;
    using CALTETIXSyncList = Unique.SwitchAPI.CALTETIX.APIHelper.CALTETIXSyncList;

    internal interface IUserAgentSync : ISyncDataManager
    {
        /// <summary>
        /// Returns Guid?, so the result can show that no record matched the description.
        /// </summary>
        Guid? TryLookupByDescription(string description);
    }
}
