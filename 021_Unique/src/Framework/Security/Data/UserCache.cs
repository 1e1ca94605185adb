using System;
using Unique.CoreBase.Root;
using Unique.Utilities.BaseClass;
using Unique.Framework.Security.Model;

namespace Unique.Framework.Security.Data
{
/// <summary>
/// Static container that holds un-serializable .NET objects in current session memory
/// </summary>
public class UserCache
{
    public static UserPrivileges CurrentUser
    {
        get
        {
            IMemoryCache sessionCache = CoreManager.Value.Memory.Session;
            return (UserPrivileges)sessionCache["CUtilSession"];
        }
    }
}
}
