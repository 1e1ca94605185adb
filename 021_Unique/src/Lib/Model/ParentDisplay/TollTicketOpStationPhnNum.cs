/*
 * Parent-display form of an operator station phone number, adding nothing.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TollTicketOpStationPhnNum : Unique.Lib.Model.Display.TollTicketOpStationPhnNum {


    }

}
