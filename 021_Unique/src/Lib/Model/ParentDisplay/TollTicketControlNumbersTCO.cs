/*
 * Parent-display form of control-number TCO data with no extra members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TollTicketControlNumbersTCO : Unique.Lib.Model.Display.TollTicketControlNumbersTCO {


    }

}
