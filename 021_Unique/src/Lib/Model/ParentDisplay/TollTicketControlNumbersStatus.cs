/*
 * Parent-display form of control-number status, adding nothing to its base.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TollTicketControlNumbersStatus : Unique.Lib.Model.Display.TollTicketControlNumbersStatus {


    }

}
