/*
 * Re-exposes the Display AssignedInvReport model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AssignedInvReport : Unique.Lib.Model.Display.AssignedInvReport
    {
    }
}
