using System;

namespace Unique.Framework.Security.Model
{
    /// <summary>A user as shown to other users.</summary>
    public interface IDisplayUserName
    {
        Guid GUID { get; }
        string UserName { get; }
        string DisplayName { get; }
    }
}
