/*
 * Defines the Field Customization menu under SystemSettings, with one view whose caption, lookup
 * key and schema name come from the class constants.
 */
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class FieldCustomization : MenuBase
    {
        public const string SharedMetaKey = "FieldCustomization";
        public const string SharedDbKey = "Field Customization";

        public FieldCustomization()
            : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = SharedMetaKey;

            Description = "Administrators can rename fields to names that are familiar to users.  You can also create custom dropdown lists, set minimum and maximum field lengths.";
            ControlKey = "Views";
            ParentKey = "SystemSettings";
        }

        public override void AddViewListItems()
        {
            // SharedDbKey is the caption and the lookup key for security limits and search group.
            // SharedMetaKey is the fourth argument, matching the primary schema key set in the
            // constructor.
            AddViewListItem(SharedDbKey, "DisplayBasicMenuView.FieldCustomization", "FieldCustomization.LIST", SharedMetaKey, DoSecurityLimits(SharedDbKey), DoSearchGroup(SharedDbKey));
        }
    }
}
