using System.Collections.Generic;
using Unique.Meta;
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    /// <summary>
    /// Menu of billing periods under OfficialAccounting. The description says it shows only when
    /// the Official Billing System setting is Dynamic or Hybrid.
    /// </summary>
    public class keyBillingPeriod : MenuBase
    {
        #region "Constants"

        public const string SharedMetaKey = "keyBillingPeriod";
        public const string SharedDbKey = "keyBillingPeriod";

        #endregion

        #region "Constructors"

        public keyBillingPeriod() : base(SharedDbKey, "Billing Period")
        {
            /*
			* Purpose: These statements are used to Initialize private variables for this class. 
			* Step 1) Base.PrimaryTableSchemaKey is set to the primary table schema key.
			* Step 2) Base.Description is set to the description of the table.
			* Step 3) Base.ControlKey is set to describe the type of main menu that will be generated.
			* Step 4) Base.ParentKey is set to the menu that will be the parent menu of this menu.
			*/
            PrimaryTableSchemaKey = "BillingPeriod";
            Description =
                @"View information about billing periods.  This menu is available only if the Official Billing System
                        setting is set to Dynamic or Hybrid.";
            ControlKey = "Standard";
            ParentKey = "OfficialAccounting";
        }

        #endregion

        #region "Methods"

        /// <summary>
        /// Two views share the "BillingPeriod.List" list key. They differ in their second key and
        /// their name, so both need distinct names.
        /// </summary>
        public override void AddViewListItems()
        {
            // Each view takes its security limits and search group by passing its own caption to
            // DoSecurityLimits and DoSearchGroup. The caption must match any case an override
            // handles.
            AddViewListItem("Billing Period", "BillingPeriod.List", "Actions.BillingPeriod.LIST", "BillingPeriod",
                DoSecurityLimits("Billing Period"), DoSearchGroup("Billing Period"));
            AddViewListItem("Billing Period Menu List View", "BillingPeriod.List", "BillingPeriod.LIST",
                "BillingPeriodMenuListView", DoSecurityLimits("Billing Period Menu List View"),
                DoSearchGroup("Billing Period Menu List View"));
        }

        #endregion
    }
}
