using System.Collections.Generic;

namespace Unique.CAIRS.Menus
{
    public class CALTETIXConfigFile : MenuBase
    {
        public const string SharedMetaKey = "CALTETIXConfigFile";
        public const string SharedDbKey = "CALTETIXConfigFile";

        public CALTETIXConfigFile() : base("CALTETIXConfigFile", "3C Config File" )
        {
            this.PrimaryTableSchemaKey = "CALTETIXConfigFile";
            // The view key is "CALTETIXConfig File" with a space, and the same string has to be passed
            // to both helper calls.
            this.Description = @"Config files that are generated for CALTETIX 3C Stations and Devices.";
            this.ControlKey = "Standard";
            this.ParentKey = "CALTETIX";
        }

        public override void AddViewListItems()
        {    
            // This key matches no override here, so the base class supplies the filter and limits.
            this.AddViewListItem("CALTETIXConfig File", @"CALTETIXConfigFile.List", "CALTETIXConfigFile.LIST", @"CALTETIXConfigFile", this.DoSecurityLimits("CALTETIXConfig File"), this.DoSearchGroup("CALTETIXConfig File"));
        }
    }
}
