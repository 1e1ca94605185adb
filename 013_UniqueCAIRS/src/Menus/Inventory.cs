using Unique.Meta;

namespace Unique.CAIRS.Menus
{
    /// <summary>
    /// Top-level menu grouping equipment, services, vendors, service providers and manufacturers
    /// under the "cairs" root. It names no primary table; its content comes from the child menus it
    /// adds.
    /// </summary>
    public class Inventory : MenuBase
    {
        #region "Constants"

        public const string SharedMetaKey = "Inventory";
        public const string SharedDbKey = "Inventory";

        #endregion

        #region "Constructors"

        /// <summary>
        /// SharedDbKey goes to the base constructor as the menu's key, so child menus such as
        /// Manufacturer name "Inventory" as their ParentKey.
        /// </summary>
        public Inventory() : base(SharedDbKey, "Equipment/Services")
        {
            /*
			 * Purpose: These statements are used to Initialize private variables for this class. 
			 * Step 1) Base.PrimaryTableSchemaKey is set to the primary table schema key.
			 * Step 2) Base.Description is set to the description of the table.
			 * Step 3) Base.ControlKey is set to describe the type of main menu that will be generated.
			 * Step 4) Base.ParentKey is set to the menu that will be the parent menu of this menu.
			 */
            PrimaryTableSchemaKey = "";
            Description =
                @"Manage equipment and services.  Manage vendors, service providers, and manufacturers.";
            ControlKey = "Standard";
            ParentKey = "cairs";
        }

        #endregion

        #region "Methods"

        /// <summary>
        /// Child menus are added in this order, which is the order they are listed under this menu.
        /// </summary>
        public override void AddChildListItems()
        {
            AddChildListItem(new Unique.CAIRS.Menus.Equipment());
            AddChildListItem(new Unique.CAIRS.Menus.Services());
            AddChildListItem(new Unique.CAIRS.Menus.Vendor());
            AddChildListItem(new Unique.CAIRS.Menus.ServiceProvider());
            AddChildListItem(new Unique.CAIRS.Menus.Manufacturer());
        }

        #endregion
    }
}
