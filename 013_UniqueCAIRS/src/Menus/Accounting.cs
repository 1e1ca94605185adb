/*
 * Defines the top Accounting menu node under the "cairs" parent, with seven child submenus kept in
 * the order they are added. Constructing it also constructs each child, and so each child's whole
 * subtree, because MenuBase calls AddChildListItems from its own constructor.
 */
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;
using Unique.Meta.Util;

namespace Unique.CAIRS.Menus
{
    /// <summary>                 
    /// Clean Key: "Accounting"
    /// DB Key: "Accounting"
    /// </summary>
    public class Accounting : MenuBase	//Key ~ Accounting
    {
        public const string SharedMetaKey = "Accounting";
        public const string SharedDbKey = "Accounting";
        public Accounting()
            : base("Accounting", "Accounting")
        {
            PrimaryTableSchemaKey = "";
            Description = "Manage call records, billing accounts, and perform other billing tasks.";
            ControlKey = "Standard";
            ParentKey = "cairs";
        }

        /// <summary>
        /// This runs inside the MenuBase constructor, before this class's constructor body. It must
        /// not read PrimaryTableSchemaKey, Description, ControlKey or ParentKey, because they are
        /// still unset at that point.
        /// </summary>
        public override void AddChildListItems()
        {
            AddChildListItem(new OfficialAccounting());
            AddChildListItem(new UnofficialAccounting());
            AddChildListItem(new AccountingTools());
            AddChildListItem(new AccountingReports());
            AddChildListItem(new CallsMediaImports());
            AddChildListItem(new VendorInvoicesandMedia());
            AddChildListItem(new AuthorizationCodesaccounting());
        }
    }
}
