/*
 * Re-exposes the Display BilledAssignmentBACAssoc model under ParentDisplay, adding no members of
 * its own.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentBACAssoc : Unique.Lib.Model.Display.BilledAssignmentBACAssoc
    {
    }
}
