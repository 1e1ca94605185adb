/*
 * Re-exposes the Display BilledAssignmentAccountChange model under ParentDisplay, adding no
 * members of its own.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentAccountChange : Unique.Lib.Model.Display.BilledAssignmentAccountChange
    {
    }
}
