/*
 * Defines a "SubMenu" node under Accounting that only groups two tool entries. It has an empty
 * description and no views of its own, because it does not override AddViewListItems.
 */
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;
using Unique.Meta.Util;

namespace Unique.CAIRS.Menus
{
    /// <summary>                 
    /// Clean Key: "AccountingTools"
    /// DB Key: "Accounting Tools"
    /// </summary>
    public class AccountingTools : MenuBase	//Key ~ AccountingTools
    {
        public const string SharedMetaKey = "AccountingTools";
        public const string SharedDbKey = "Accounting Tools";
        public AccountingTools()
            : base("Accounting Tools", "Accounting Tools")
        {
            PrimaryTableSchemaKey = "";
            Description = @"";
            ControlKey = "SubMenu";
            ParentKey = "Accounting";
        }

        /// <summary>
        /// Keys are appended in call order, so reordering these lines reorders ChildMenuList.
        /// </summary>
        public override void AddChildListItems()
        {
            AddChildListItem(new BulkAccountsChange());
            AddChildListItem(new PaymentImport());
        }
    }
}
