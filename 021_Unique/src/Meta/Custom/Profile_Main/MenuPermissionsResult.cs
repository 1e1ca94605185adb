/*
 * Bundles a profile's menu permissions and its pending menu changes, both dictionaries of
 * MenuPermission keyed by string, with a flag for pending changes. The constructor stores the
 * references it is given.
 */
using System.Collections.Generic;

namespace Unique.Meta.Custom.Profile_Main
{
    public class MenuPermissionsResult
    {
        public MenuPermissionsResult(Dictionary<string, MenuPermission> MenuPermissions, Dictionary<string, MenuPermission> MenuPendingHash, bool HasPendingChanges)
        {
            this.MenuPermissions = MenuPermissions;
            this.MenuPendingHash = MenuPendingHash;
            this.HasPendingChanges = HasPendingChanges;
        }

        public bool HasPendingChanges { get; set; }
        public Dictionary<string, MenuPermission> MenuPermissions { get; set; }
        public Dictionary<string, MenuPermission> MenuPendingHash { get; set; }
    }
}
