/*
 * Bundles a profile's action permission state: pending changes keyed by string, UI permissions
 * keyed by string, the list of action metadata, and a flag for pending changes. The constructor
 * stores the collections it is given as references, without copying them.
 */
using System.Collections.Generic;

using Unique.Meta;
using Unique.Meta.Action;

namespace Unique.Meta.Custom.Profile_Main
{
    public class ActionPermissionResult
    {
        public ActionPermissionResult(Dictionary<string, PendingAction> ActionPendingHash, Dictionary<string, ActionUIPermission> ActionPermissions, bool HasPendingChanges, List<ActionMetadata> ActionList)
        {
            this.ActionPendingHash = ActionPendingHash;
            this.ActionPermissions = ActionPermissions;
            this.HasPendingChanges = HasPendingChanges;
            this.ActionList = ActionList;
        }
        public Dictionary<string, PendingAction> ActionPendingHash { get; set; }
        public Dictionary<string, ActionUIPermission> ActionPermissions { get; set; }
        public List<ActionMetadata> ActionList { get; set; }
        public bool HasPendingChanges { get; set; }
    }
}
