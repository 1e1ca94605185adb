/*
 * Defines the Funded Program menu under OfficialAccounting, with one view over the
 * BillingFundedProgram schema.
 */
namespace Unique.CAIRS.Menus
{
    /// <summary>
    /// Summary description for FundedProgram.
    /// </summary>
    public class FundedProgram : MenuBase
    {
        /// <summary>
        /// One constant serves as both base constructor arguments.
        /// </summary>
        public const string SharedKey = "Funded Program";

        public FundedProgram()
            : base(SharedKey, SharedKey)
        {
            PrimaryTableSchemaKey = "BillingFundedProgram";

            Description = "View and Manage Funded Program Information.";
            ControlKey = "Views";
            ParentKey = "OfficialAccounting";
        }

        public override void AddViewListItems()
        {
            // The caption "Billing Funded Program" is the key for the security and search lookups.
            // The base class handles both lookups because this class overrides neither.
            AddViewListItem("Billing Funded Program", "BillingFundedProgram.List", "FundedProgram.LIST", "BillingFundedProgram", DoSecurityLimits("Billing Funded Program"), DoSearchGroup("Billing Funded Program"));
        }
    }
}
