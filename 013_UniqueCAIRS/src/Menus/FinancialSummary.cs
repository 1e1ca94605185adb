/*
 * Defines the Financial Summary menu under AccountingReports, with one view over the
 * UFSummaryProject schema. That view uses the base filter and base security limits.
 */
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class FinancialSummary : MenuBase
    {
        public const string SharedMetaKey = "FinancialSummary";
        public const string SharedDbKey = "Financial Summary";

        public FinancialSummary()
            : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "UFSummaryProject";

            Description = "View/Export financial summary information.";
            ControlKey = "Standard";
            ParentKey = "AccountingReports";
        }

        public override void AddViewListItems()
        {
            // The caption "UFSummary Project" is the key for the security and search lookups.
            AddViewListItem("UFSummary Project", "UFSummaryProject.List", "UFSummaryProject.LIST", "UFSummaryProject", DoSecurityLimits("UFSummary Project"), DoSearchGroup("UFSummary Project"));
        }
    }
}
