/*
 * Defines the Feature Key Templates menu under SetManagement, whose single view lists the feature
 * key map. That view's caption is also the key used to look up its security limits and search
 * group.
 */
using System.Collections.Generic;

using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class FeatureKeyTemplates : MenuBase
    {
        public const string SharedMetaKey = "FeatureKeyTemplates";
        public const string SharedDbKey = "Feature Key Templates";

        /// <summary>
        /// The base constructor receives the spaced SharedDbKey text for both of its arguments.
        /// </summary>
        public FeatureKeyTemplates()
            : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "FeatureKeyMap";

            Description = "Manage the feature key templates to associate to sets";
            ControlKey = "Views";
            ParentKey = "SetManagement";
        }

        public override void AddViewListItems()
        {
            AddViewListItem("Feature Key Map", "FeatureKeyMap.List", "Actions.FeatureKeyMap.LIST", "FeatureKeyMap", DoSecurityLimits("Feature Key Map"), DoSearchGroup("Feature Key Map"));
        }
    }
}
