/*
 * Re-exposes the Display BilledAssignmentCallChargeDetail model under ParentDisplay, adding no
 * members of its own.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentCallChargeDetail : Unique.Lib.Model.Display.BilledAssignmentCallChargeDetail
    {
    }
}
