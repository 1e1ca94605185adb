/*
 * Declares the 3C Address menu, a child of the CALTETIX menu, which registers one list view over
 * the CALTETIXAddress table.
 */
using System.Collections.Generic;

namespace Unique.CAIRS.Menus
{
    public class CALTETIXAddress : MenuBase
    {
        public const string SharedMetaKey = "CALTETIXAddress";
        public const string SharedDbKey = "CALTETIXAddress";

        public CALTETIXAddress() : base("CALTETIXAddress", "3C Address" )
        {
            this.PrimaryTableSchemaKey = "CALTETIXAddress";
            this.Description = @"Addresses configured in the CALTETIX 3C.";
            this.ControlKey = "Standard";
            this.ParentKey = "CALTETIX";
        }

        public override void AddViewListItems()
        {    
            // Neither helper is overridden in this class, so the base versions receive the view
            // key to build this view's limits and search group.
            this.AddViewListItem("CALTETIXAddress", @"CALTETIXAddress.List", "CALTETIXAddress.LIST", @"CALTETIXAddress", this.DoSecurityLimits("CALTETIXAddress"), this.DoSearchGroup("CALTETIXAddress"));
        }
    }
}
