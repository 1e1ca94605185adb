/*
 * Defines the General Orders menu under OrdersTroubles as a SubMenu holding two child menus. It is
 * turned off for Cairs7.
 */
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class GeneralOrders : MenuBase
    {
        public const string SharedMetaKey = "GeneralOrders";
        public const string SharedDbKey = "General Orders";

        public GeneralOrders() : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "";

            Description = "All General Orders. This includes All Active General Orders and General Order History.";
            ControlKey = "SubMenu";
            ParentKey = "OrdersTroubles";
            // The sibling GeneralTasks menu under the same parent sets this flag to true instead.
            EnabledInCairs7 = false;
        }

        /// <summary>
        /// The children are registered in this order: Projects0, then Projects1.
        /// </summary>
        public override void AddChildListItems()
        {
            AddChildListItem(new Projects0());
            AddChildListItem(new Projects1());
        }
    }
}
