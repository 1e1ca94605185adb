/*
 * Parent-display form of a terminal connection with no extra members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TerminalConnection : Unique.Lib.Model.Display.TerminalConnection {


    }

}
