/*
 * Parent display ConnectivityTerminalList, which takes all members from its Display base and adds
 * only attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityTerminalList : Unique.Lib.Model.Display.ConnectivityTerminalList
    {
    }

}
