using System.Collections.Generic;

namespace Unique.CAIRS.Menus
{
    public class CALTETIXEmergencyGroup : MenuBase
    {
        public const string SharedMetaKey = "CALTETIXEmergencyGroup";
        public const string SharedDbKey = "CALTETIXEmergencyGroup";

        public CALTETIXEmergencyGroup() : base("CALTETIXEmergencyGroup", "3C Emergency Group" )
        {
            this.PrimaryTableSchemaKey = "CALTETIXEmergencyGroup";
            // A child of "CALTETIX", which lists it through AddChildListItems.
            this.Description = @"Emergency Groups configured in the CALTETIX 3C.";
            this.ControlKey = "Standard";
            this.ParentKey = "CALTETIX";
        }

        public override void AddViewListItems()
        {    
            // The key contains a space ("CALTETIXEmergency Group"), and both helper calls have to
            // receive that same string.
            this.AddViewListItem("CALTETIXEmergency Group", @"CALTETIXEmergencyGroup.List", "CALTETIXEmergencyGroup.LIST", @"CALTETIXEmergencyGroup", this.DoSecurityLimits("CALTETIXEmergency Group"), this.DoSearchGroup("CALTETIXEmergency Group"));
        }
    }
}
