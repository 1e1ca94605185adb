/*
 * Parent-display form of active and reminder toll tickets with no extra members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TollTicketsActiveAndReminder : Unique.Lib.Model.Display.TollTicketsActiveAndReminder {


    }

}
