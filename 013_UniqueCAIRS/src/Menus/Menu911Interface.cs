using System.Collections.Generic;
using System.Linq;
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;
using Unique.Meta.Util;

namespace Unique.CAIRS.Menus
{
    /// <summary>                 
    /// Clean Key: "911Interface"
    /// DB Key: "911 Interface"
    /// </summary>
    public class Menu911Interface : MenuBase	//Key ~ 911Interface
    {
        /// <summary>
        /// Matches the cleaned form of the key passed to the base constructor.
        /// </summary>
        public const string SharedMetaKey = "911Interface";
        public const string SharedDbKey = "911 Interface";
        public Menu911Interface()
            : base("911 Interface", "911 Interface")
        {
            PrimaryTableSchemaKey = "Interface911";
            Description = "Export data from cairs.net database to a 911 module.";
            ControlKey = "Views";
            ParentKey = "DataSyncCenter";
        }

        public override void AddViewListItems()
        {
            // Same casing pattern as the 411 menu: ".List" for the display key and ".LIST" for the
            // action key.
            AddViewListItem("Template911", "Interface911.List", "Interface911.LIST", "Interface911", DoSecurityLimits("Template911"), DoSearchGroup("Template911"));
        }
    }
}
