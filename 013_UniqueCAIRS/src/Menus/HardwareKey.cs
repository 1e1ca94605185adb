/*
 * Defines the Hardware menu under ConfiguredItem, with three views over hardware and hardware
 * types. All three use the base filter.
 */
using System;

using Unique.Meta.MetaSearch;
using Unique.UtilityBase;

namespace Unique.CAIRS.Menus
{
    public class HardwareKey : MenuBase
    {
        public const string SharedMetaKey = "HardwareKey";
        public const string SharedDbKey = "HardwareKey";

        /// <summary>
        /// The second base argument is the literal "Hardware" rather than SharedDbKey.
        /// </summary>
        public HardwareKey()
            : base(SharedMetaKey, "Hardware")
        {
            PrimaryTableSchemaKey = "Hardware";

            Description = "Manage information relating to hardware.";
            ControlKey = "Views";
            ParentKey = "ConfiguredItem";
        }

        public override void AddViewListItems()
        {
            AddViewListItem("Hardware", "Hardware.List", "Actions.Hardware.LIST", "Hardware", DoSecurityLimits("Hardware"), DoSearchGroup("Hardware"));
            // This view reuses the Hardware.List view list from the line above but has a different
            // caption and list key. Its security and search lookups are therefore separate.
            AddViewListItem("Hardware Simple List", "Hardware.List", "Hardware.LIST", "HardwareSimpleList", DoSecurityLimits("Hardware Simple List"), DoSearchGroup("Hardware Simple List"));
            AddViewListItem("Hardware Type", "HardwareType.List", "HardwareType.LIST", "HardwareType", DoSecurityLimits("Hardware Type"), DoSearchGroup("Hardware Type"));
        }
    }
}
