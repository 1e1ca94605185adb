/*
 * Parent-display form of a toll ticket call-records update with no extra members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TollTicketsCallRecordsUpdate : Unique.Lib.Model.Display.TollTicketsCallRecordsUpdate {


    }

}
