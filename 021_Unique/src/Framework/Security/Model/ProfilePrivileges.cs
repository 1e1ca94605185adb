using System;
using System.Collections.Generic;

namespace Unique.Framework.Security.Model
{
    /// <summary>
    /// One profile associated to a user: the action and menu keys it grants, keyed without regard
    /// to case, and the search limits it sets.
    /// </summary>
    [Serializable]
    public class ProfilePrivileges
    {
        public ProfilePrivileges()
        {
            ActionKeyList = new Dictionary<string, ResourcePermission>(StringComparer.OrdinalIgnoreCase);
            MenuKeyList = new Dictionary<string, ResourcePermission>(StringComparer.OrdinalIgnoreCase);
            SiteAssoc = new HashSet<Guid>();
        }

        public Guid ProfileGUID { get; set; }
        public Dictionary<string, ResourcePermission> ActionKeyList { get; private set; }
        public Dictionary<string, ResourcePermission> MenuKeyList { get; private set; }
        public HashSet<Guid> SiteAssoc { get; private set; }
        public bool LimitBySite { get; set; }
        public bool LimitByOrg { get; set; }
        public bool LimitByAccount { get; set; }
    }
}
