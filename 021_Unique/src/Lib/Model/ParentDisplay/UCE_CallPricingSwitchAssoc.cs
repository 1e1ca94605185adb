/*
 * Parent-display form of a pricing-group switch association with no extra members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_CallPricingSwitchAssoc : Unique.Lib.Model.Display.UCE_CallPricingSwitchAssoc {


    }

}
