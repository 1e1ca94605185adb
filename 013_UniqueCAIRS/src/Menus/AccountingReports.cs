/*
 * Defines the accounting reports node under Accounting, with seven report entries as children. Its
 * DB key keeps the full name "Accounting Reports", while the caption users see is the shorter
 * "Reports".
 */
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;
using Unique.Meta.Util;

namespace Unique.CAIRS.Menus
{
    /// <summary>                 
    /// Clean Key: "AccountingReports"
    /// DB Key: "Accounting Reports"
    /// </summary>
    public class AccountingReports : MenuBase	//Key ~ AccountingReports
    {
        public const string SharedMetaKey = "AccountingReports";
        public const string SharedDbKey = "Accounting Reports";
        /// <summary>
        /// The first base argument becomes DBKey, and after Builder.CleanKey also Key. The second
        /// becomes both Caption and DefaultCaption.
        /// </summary>
        public AccountingReports()
            : base("Accounting Reports", "Reports")
        {
            PrimaryTableSchemaKey = "";
            Description = "A central location for accounting reports.";
            ControlKey = "Standard";
            ParentKey = "Accounting";
        }

        /// <summary>
        /// Each new instance is used only for its Key; ChildMenuList keeps the cleaned key and not
        /// the object.
        /// </summary>
        public override void AddChildListItems()
        {
            AddChildListItem(new UnofficialBillSummarybyNumber());
            AddChildListItem(new UnofficialBillSummarybySubscriber());
            AddChildListItem(new FinancialSummary());
            AddChildListItem(new PaymentHistory());
            AddChildListItem(new BilledEquipmentandServiceSummary());
            AddChildListItem(new BilledInventory());
            AddChildListItem(new BillCertification());
        }
    }
}
