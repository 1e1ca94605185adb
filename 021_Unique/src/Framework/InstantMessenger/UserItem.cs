using System;

namespace Unique.Framework.InstantMessenger
{
    /// <summary>
    /// A user in a messenger list (team or group): the user's GUID and the name shown for it.
    /// </summary>
    public class UserItem
    {
        public Guid Guid { get; set; }
        public string UserName { get; set; }

        public override string ToString()
        {
            return UserName;
        }
    }
}
