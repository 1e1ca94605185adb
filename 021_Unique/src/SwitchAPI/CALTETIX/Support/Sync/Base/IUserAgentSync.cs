/*
 * User agent sync contract that adds a description lookup returning a nullable Guid.
 */
using System;

namespace Unique.SwitchAPI.CALTETIX.Support.Sync.Base
{

    internal interface IUserAgentSync : ISyncDataManager
    {
        Guid? TryLookupByDescription(string description);
    }
}
