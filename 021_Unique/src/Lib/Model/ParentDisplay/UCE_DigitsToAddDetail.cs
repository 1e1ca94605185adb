/*
 * Parent-display form of a digits-to-add detail with no extra members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_DigitsToAddDetail : Unique.Lib.Model.Display.UCE_DigitsToAddDetail {


    }

}
