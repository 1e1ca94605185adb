/*
 * Registers three portal inventory list views under the "Subscribers" entry. The constructor sets
 * its properties through explicit base access, which reaches the same inherited members the other
 * menus set without the prefix, and each view name doubles as its security and search key.
 */
using System.Collections.Generic;
using Unique.LMT.BusinessObjects;
using Unique.CAIRS.Common;
using Unique.Meta;
using Unique.CTGB;
using Unique.Meta.MetaSearch;
using Unique.CAIRS.Ajax;

namespace Unique.CAIRS.Menus
{
    public class PortalViews : MenuBase
    {
        public const string SharedMetaKey = "PortalViews";
        public const string SharedDbKey = "Portal Views";
        public PortalViews() : base(SharedDbKey, SharedDbKey)
        {
            base.PrimaryTableSchemaKey = "";
            base.Description = "Lists of Portal Inventory";
            base.ControlKey = "Standard";
            base.ParentKey = "Subscribers";
        }

        public override void AddViewListItems()
        {
            // All three follow one pattern: a view key under SubscriberPortalViews.List, an action
            // key under SubscriberPortalViews.LIST, and a schema key that is the name with spaces
            // removed.
            AddViewListItem("Portal Inventory Cell Phone", "SubscriberPortalViews.List.DisplayPortalCell", "SubscriberPortalViews.LIST.PortalCell", "PortalInventoryCellPhone", DoSecurityLimits("Portal Inventory Cell Phone"), DoSearchGroup("Portal Inventory Cell Phone"));
            AddViewListItem("Portal Inventory DSNPhones", "SubscriberPortalViews.List.DisplayPortalDSNPhone", "SubscriberPortalViews.LIST.PortalDSNPhone", "PortalInventoryDSNPhones", DoSecurityLimits("Portal Inventory DSNPhones"), DoSearchGroup("Portal Inventory DSNPhones"));
            AddViewListItem("Portal Inventory Circuit List", "SubscriberPortalViews.List.DisplayPortalCircuit", "SubscriberPortalViews.LIST.PortalCircuit", "PortalInventoryCircuitList", DoSecurityLimits("Portal Inventory Circuit List"), DoSearchGroup("Portal Inventory Circuit List"));
        }
    }
}
