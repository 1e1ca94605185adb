/*
 * Defines the Feature Packages menu under SetManagement, with one view built entirely from the
 * class's two constants.
 */
using System.Collections.Generic;

using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class FeaturePackages : MenuBase
    {
        public const string SharedMetaKey = "FeaturePackages";
        public const string SharedDbKey = "Feature Packages";

        public FeaturePackages() : base(SharedDbKey, SharedDbKey)
        {
            // The primary schema key reuses SharedMetaKey, and the view below uses SharedDbKey as
            // caption and lookup key. Changing either constant therefore changes both the menu and
            // its view.
            this.PrimaryTableSchemaKey = FeaturePackages.SharedMetaKey;

            this.Description = "Manage the features associated with set devices.";
            this.ControlKey = "Views";
            this.ParentKey = "SetManagement";
        }

        public override void AddViewListItems()
        {
            AddViewListItem(FeaturePackages.SharedDbKey, "FeaturePackages.List", "FeaturePackages.LIST", FeaturePackages.SharedMetaKey, DoSecurityLimits(FeaturePackages.SharedDbKey), DoSearchGroup(FeaturePackages.SharedDbKey));
        }
    }
}
