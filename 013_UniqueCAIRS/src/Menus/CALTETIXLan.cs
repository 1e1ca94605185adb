using System.Collections.Generic;

namespace Unique.CAIRS.Menus
{
    public class CALTETIXLan : MenuBase
    {
        public const string SharedMetaKey = "CALTETIXLan";
        public const string SharedDbKey = "CALTETIXLan";

        /// <summary>
        /// Key and schema key both stay "CALTETIXLan", matching the name used when CALTETIX adds this menu.
        /// </summary>
        public CALTETIXLan() : base("CALTETIXLan", "3C LAN" )
        {
            this.PrimaryTableSchemaKey = "CALTETIXLan";
            this.Description = @"LAN records configured in the CALTETIX 3C.";
            this.ControlKey = "Standard";
            this.ParentKey = "CALTETIX";
        }

        public override void AddViewListItems()
        {    
            // One view only; search and limits come from the base class.
            this.AddViewListItem("CALTETIXLan", @"CALTETIXLan.List", "CALTETIXLan.LIST", @"CALTETIXLan", this.DoSecurityLimits("CALTETIXLan"), this.DoSearchGroup("CALTETIXLan"));
        }
    }
}
