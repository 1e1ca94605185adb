using System.Collections.Generic;
using Unique.Meta;

namespace Unique.CAIRS.Menus
{
    /// <summary>
    /// Menu for Land Mobile Radios, a child of ConfiguredItem, built on the LandRadio table.
    /// </summary>
    public class LandRadioKey : MenuBase
    {
        #region "Constants"

        public const string SharedMetaKey = "LandRadioKey";
        public const string SharedDbKey = "LandRadioKey";

        #endregion

        #region "Constructors"

        public LandRadioKey() : base(SharedDbKey, "Land Radio")
        {
            /*
			* Purpose: These statements are used to Initialize private variables for this class. 
			* Step 1) Base.PrimaryTableSchemaKey is set to the primary table schema key.
			* Step 2) Base.Description is set to the description of the table.
			* Step 3) Base.ControlKey is set to describe the type of main menu that will be generated.
			* Step 4) Base.ParentKey is set to the menu that will be the parent menu of this menu.
			*/
            PrimaryTableSchemaKey = "LandRadio";
            Description = @"Manage information relating to Land Mobile Radios (LMRs).";
            ControlKey = "Views";
            ParentKey = "ConfiguredItem";
        }

        #endregion

        #region "Methods"

        /// <summary>
        /// Full and simple radio lists share "LandRadio.List" and differ only in their second key
        /// and name. The type list uses its own table.
        /// </summary>
        public override void AddViewListItems()
        {
            AddViewListItem("Land Radio", "LandRadio.List", "Actions.LandRadio.LIST", "LandRadio",
                DoSecurityLimits("Land Radio"), DoSearchGroup("Land Radio"));
            AddViewListItem("Land Radio Simple List", "LandRadio.List", "LandRadio.LIST", "LandRadioSimpleList",
                DoSecurityLimits("Land Radio Simple List"), DoSearchGroup("Land Radio Simple List"));
            AddViewListItem("Land Radio Type", "LandRadioType.List", "LandRadioType.LIST", "LandRadioType",
                DoSecurityLimits("Land Radio Type"), DoSearchGroup("Land Radio Type"));
        }

        #endregion
    }
}
