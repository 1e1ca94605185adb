using System.Collections.Generic;
using Unique.Meta;
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    /// <summary>
    /// Menu of billing data runs grouped by billing period, under OfficialAccounting, with a
    /// "Views" control.
    /// </summary>
    public class keyBillingRun : MenuBase
    {
        #region "Constants"

        public const string SharedMetaKey = "keyBillingRun";
        public const string SharedDbKey = "keyBillingRun";

        #endregion

        #region "Constructors"

        public keyBillingRun() : base(SharedDbKey, "Billing Run")
        {
            /*
			* Purpose: These statements are used to Initialize private variables for this class. 
			* Step 1) Base.PrimaryTableSchemaKey is set to the primary table schema key.
			* Step 2) Base.Description is set to the description of the table.
			* Step 3) Base.ControlKey is set to describe the type of main menu that will be generated.
			* Step 4) Base.ParentKey is set to the menu that will be the parent menu of this menu.
			*/
            PrimaryTableSchemaKey = "BillingPeriodRun";
            Description =
                @"View information about billing data runs by billing period.  This menu is available only if the Official Billing System
                        setting is set to Dynamic or Hybrid.";
            ControlKey = "Views";
            ParentKey = "OfficialAccounting";
        }

        #endregion

        #region "Methods"

        /// <summary>
        /// The summary view uses an "Auto." prefixed list key, unlike the plain run list. Both look
        /// up limits and search groups by their own caption.
        /// </summary>
        public override void AddViewListItems()
        {
            AddViewListItem("Billing Period Run", "BillingPeriodRun.List", "Actions.BillingPeriodRun.LIST",
                "BillingPeriodRun", DoSecurityLimits("Billing Period Run"), DoSearchGroup("Billing Period Run"));
            AddViewListItem("Billing Run Summary Menu", "Auto.keyBillingRun.BillingRunSummaryMenu.List",
                "BillingRun.LIST.BillingSummaryMenu", "BillingRunSummaryMenu",
                DoSecurityLimits("Billing Run Summary Menu"), DoSearchGroup("Billing Run Summary Menu"));
        }

        #endregion
    }
}
