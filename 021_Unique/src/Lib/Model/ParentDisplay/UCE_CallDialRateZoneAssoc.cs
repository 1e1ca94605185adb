/*
 * Parent-display form of a call/dial-code rate-zone link, adding nothing here.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_CallDialRateZoneAssoc : Unique.Lib.Model.Display.UCE_CallDialRateZoneAssoc {


    }

}
