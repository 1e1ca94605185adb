/*
 * Parent-display form of a terminal connection list, adding nothing here.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TerminalConnectionList : Unique.Lib.Model.Display.TerminalConnectionList {


    }

}
