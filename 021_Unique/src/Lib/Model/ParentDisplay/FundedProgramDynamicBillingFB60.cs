/*
 * Subclasses Display.FundedProgramDynamicBillingFB60 unchanged, re-declaring ExplicitColumns and
 * DisplayModel on it.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class FundedProgramDynamicBillingFB60 : Display.FundedProgramDynamicBillingFB60
    {

    }

}
