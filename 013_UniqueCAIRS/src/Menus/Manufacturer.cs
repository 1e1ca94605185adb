using System.Collections.Generic;
using Unique.Meta;

namespace Unique.CAIRS.Menus
{
    /// <summary>
    /// Manufacturer menu whose ParentKey "Inventory" matches Inventory.SharedDbKey, the key under
    /// which Inventory also adds it as a child.
    /// </summary>
    public class Manufacturer : MenuBase
    {
        #region "Constants"

        public const string SharedMetaKey = "Manufacturer";
        public const string SharedDbKey = "Manufacturer";

        #endregion

        #region "Constructors"

        public Manufacturer() : base(SharedDbKey, "Manufacturer")
        {
            /*
			* Purpose: These statements are used to Initialize private variables for this class. 
			* Step 1) Base.PrimaryTableSchemaKey is set to the primary table schema key.
			* Step 2) Base.Description is set to the description of the table.
			* Step 3) Base.ControlKey is set to describe the type of main menu that will be generated.
			* Step 4) Base.ParentKey is set to the menu that will be the parent menu of this menu.
			*/
            PrimaryTableSchemaKey = "Manufacturer";
            Description = @"Manage the information relating Manufacturers of your equipment or services.";
            ControlKey = "Standard";
            ParentKey = "Inventory";
        }

        #endregion

        #region "Methods"

        /// <summary>
        /// One view; caption, name and table key are all "Manufacturer".
        /// </summary>
        public override void AddViewListItems()
        {
            AddViewListItem("Manufacturer", "Manufacturer.List", "Manufacturer.LIST", "Manufacturer",
                DoSecurityLimits("Manufacturer"), DoSearchGroup("Manufacturer"));
        }

        #endregion
    }
}
