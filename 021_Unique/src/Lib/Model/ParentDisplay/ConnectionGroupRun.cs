/*
 * Parent display ConnectionGroupRun: its Display base supplies every member, and only class
 * attributes are added.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionGroupRun : Unique.Lib.Model.Display.ConnectionGroupRun
    {
    }

}
