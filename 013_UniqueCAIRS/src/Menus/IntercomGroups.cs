/*
 * Defines the Intercom Groups menu under SetManagement, with one view over the IntercomGroup
 * schema. That view uses the base filter.
 */
using System.Collections.Generic;

using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class IntercomGroups : MenuBase
    {
        public const string SharedMetaKey = "IntercomGroups";
        public const string SharedDbKey = "Intercom Groups";

        public IntercomGroups()
            : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "IntercomGroup";

            // The description is set to an empty string.
            Description = "";
            ControlKey = "Views";
            ParentKey = "SetManagement";
        }

        public override void AddViewListItems()
        {
            AddViewListItem("Intercom Group", "IntercomGroup.List", "IntercomGroup.LIST", "IntercomGroup", DoSecurityLimits("Intercom Group"), DoSearchGroup("Intercom Group"));
        }
    }
}
