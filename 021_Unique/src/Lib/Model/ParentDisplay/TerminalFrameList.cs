/*
 * Parent-display form of a terminal frame list with no extra members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TerminalFrameList : Unique.Lib.Model.Display.TerminalFrameList {


    }

}
