/*
 * Subclasses Display.FundedProgramDynamicBillingFV50 unchanged, re-declaring ExplicitColumns and
 * DisplayModel on it.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class FundedProgramDynamicBillingFV50 : Display.FundedProgramDynamicBillingFV50
    {

    }

}
