using System.Collections.Generic;
using System.Linq;
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;
using Unique.Meta.Util;

namespace Unique.CAIRS.Menus
{
    /// <summary>                 
    /// Clean Key: "411Interface"
    /// DB Key: "411 Interface"
    /// </summary>
    public class Menu411Interface : MenuBase	//Key ~ 411Interface
    {
        /// <summary>
        /// Matches the cleaned form of the key passed to the base constructor.
        /// </summary>
        public const string SharedMetaKey = "411Interface";
        public const string SharedDbKey = "411 Interface";
        public Menu411Interface()
            : base("411 Interface", "411 Interface")
        {
            PrimaryTableSchemaKey = "Template411";
            Description = "Export data from cairs.net database to a 411 module.";
            ControlKey = "Views";
            ParentKey = "DataSyncCenter";
        }

        public override void AddViewListItems()
        {
            // The display key uses ".List" while the action key uses ".LIST". Both strings are
            // kept exactly as written.
            AddViewListItem("Template411", "Interface411.List", "Interface411.LIST", "Template411", DoSecurityLimits("Template411"), DoSearchGroup("Template411"));
        }
    }
}
