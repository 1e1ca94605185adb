/*
 * Defines the Feature Management menu under SwitchMain, with two views over switch features: a
 * plain list and a list by type. Each view's caption is also the key used to look up its security
 * limits and search group.
 */
using System;
using System.Collections.Generic;

using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class FeatureManagement : MenuBase
    {
        public const string SharedMetaKey = "FeatureManagement";
        public const string SharedDbKey = "FeatureManagement";

        /// <summary>
        /// The second base argument is the spaced literal "Feature Management" rather than
        /// SharedDbKey.
        /// </summary>
        public FeatureManagement()
            : base(SharedMetaKey, "Feature Management")
        {
            PrimaryTableSchemaKey = "SwitchFeature";

            Description = "Manage Switch Features";
            ControlKey = "Standard";
            ParentKey = "SwitchMain";
        }

        /// <summary>
        /// Neither caption has a DoSearchGroup override in this class, so both views get the base
        /// filter.
        /// </summary>
        public override void AddViewListItems()
        {
            AddViewListItem("Switch Feature", "SwitchFeature.List", "Actions.SwitchFeature.LIST", "SwitchFeature", DoSecurityLimits("Switch Feature"), DoSearchGroup("Switch Feature"));
            AddViewListItem("Switch Feature By Type", "SwitchFeatureManagement.List", "SwitchFeatureManagement.LIST", "SwitchFeatureByType", DoSecurityLimits("Switch Feature By Type"), DoSearchGroup("Switch Feature By Type"));
        }
    }
}
