/*
 * Parent-display form of call-type pricing, adding nothing to its base.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_CallTypePricing : Unique.Lib.Model.Display.UCE_CallTypePricing {


    }

}
