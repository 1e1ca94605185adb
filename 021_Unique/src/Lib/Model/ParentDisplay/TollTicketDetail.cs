/*
 * Parent-display form of a toll ticket detail with no extra members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TollTicketDetail : Unique.Lib.Model.Display.TollTicketDetail {


    }

}
