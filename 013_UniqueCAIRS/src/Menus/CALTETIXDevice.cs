using System;
using System.Collections.Generic;

namespace Unique.CAIRS.Menus
{
    public class CALTETIXDevice : MenuBase
    {
        public const string SharedMetaKey = "CALTETIXDevice";
        public const string SharedDbKey = "CALTETIXDevice";

        public CALTETIXDevice() : base("CALTETIXDevice", "3C Device" )
        {
            this.PrimaryTableSchemaKey = "CALTETIXDevice";
            this.Description = @"Devices or other network interfaces configured in the CALTETIX.";
            // ControlKey is "Views" here, unlike the other CALTETIX menus, because this menu lists two
            // views.
            this.ControlKey = "Views";
            this.ParentKey = "CALTETIX";
        }

        public override void AddViewListItems()
        {    
            this.AddViewListItem("CALTETIXDevice", @"CALTETIXDevice.List", "CALTETIXDevice.LIST", @"CALTETIXDevice", this.DoSecurityLimits("CALTETIXDevice"), this.DoSearchGroup("CALTETIXDevice"));
            // The view key says "Set Type Or User Agent" while the list and action keys use
            // CALTETIXSetType; the last argument names the CALTETIXSetTypeOrUserAgent table.
            this.AddViewListItem("CALTETIXSet Type Or User Agent", @"CALTETIXSetType.List", "CALTETIXSetType.LIST", @"CALTETIXSetTypeOrUserAgent", this.DoSecurityLimits("CALTETIXSet Type Or User Agent"), this.DoSearchGroup("CALTETIXSet Type Or User Agent"));
        }
    }
}
