/*
 * Defines the Fiscal Year menu under OfficialAccounting, with two views over the BillingFiscalYear
 * schema.
 */
namespace Unique.CAIRS.Menus
{
    public class FiscalYear : MenuBase
    {
        public const string SharedMetaKey = "FiscalYear";
        public const string SharedDbKey = "Fiscal Year";

        public FiscalYear()
            : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "BillingFiscalYear";

            Description = "Fiscal Year Management";

            ControlKey = "Standard";
            ParentKey = "OfficialAccounting";
        }

        public override void AddViewListItems()
        {
            AddViewListItem("Billing Fiscal Year", "BillingFiscalYear.List", "Actions.BillingFiscalYear.LIST", "BillingFiscalYear", DoSecurityLimits("Billing Fiscal Year"), DoSearchGroup("Billing Fiscal Year"));
            // Both views use the same BillingFiscalYear.List view list but different captions and
            // list keys. Because of this, each gets its own security and search lookup.
            AddViewListItem("Fiscal Year Menu List", "BillingFiscalYear.List", "BillingFiscalYear.LIST", "FiscalYearMenuList", DoSecurityLimits("Fiscal Year Menu List"), DoSearchGroup("Fiscal Year Menu List"));
        }
    }
}
