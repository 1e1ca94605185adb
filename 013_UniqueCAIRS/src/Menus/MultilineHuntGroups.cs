using System.Collections.Generic;
using Unique.Meta;

namespace Unique.CAIRS.Menus
{
    /// <summary>
    /// Menu of configured multiline sets under SetManagement, built on the SetMain table.
    /// </summary>
    public class MultilineHuntGroups : MenuBase
    {
        #region "Constants"

        public const string SharedMetaKey = "MultilineHuntGroups";
        /// <summary>
        /// The db key is spaced ("Multiline Hunt Groups") and the meta key is not; lookups must use
        /// the matching form.
        /// </summary>
        public const string SharedDbKey = "Multiline Hunt Groups";

        #endregion

        #region "Constructors"

        public MultilineHuntGroups() : base(SharedDbKey, "Multiline Hunt Groups")
        {
            /*
			* Purpose: These statements are used to Initialize private variables for this class. 
			* Step 1) Base.PrimaryTableSchemaKey is set to the primary table schema key.
			* Step 2) Base.Description is set to the description of the table.
			* Step 3) Base.ControlKey is set to describe the type of main menu that will be generated.
			* Step 4) Base.ParentKey is set to the menu that will be the parent menu of this menu.
			*/
            PrimaryTableSchemaKey = "SetMain";
            Description = @"Multiline sets that have been configured, and are in use in the field.";
            ControlKey = "Views";
            ParentKey = "SetManagement";
        }

        #endregion

        #region "Methods"

        /// <summary>
        /// The plain SetMain list and an "Auto." summary view. Each caption must match exactly when
        /// passed to the limit and search lookups, spelling included.
        /// </summary>
        public override void AddViewListItems()
        {
            AddViewListItem("Set Main", "SetMain.List", "Actions.SetMain.LIST", "SetMain",
                DoSecurityLimits("Set Main"), DoSearchGroup("Set Main"));
            AddViewListItem("Multiline Hunt Group Managment",
                "Auto.MultilineHuntGroups.MultilineHuntGroupManagment.List",
                "MultilineHuntGroupManagment.LIST.Summary", "MultilineHuntGroupManagment",
                DoSecurityLimits("Multiline Hunt Group Managment"), DoSearchGroup("Multiline Hunt Group Managment"));
        }

        #endregion
    }
}
