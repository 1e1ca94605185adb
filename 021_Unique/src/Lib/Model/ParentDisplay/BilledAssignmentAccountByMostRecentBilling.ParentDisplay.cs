/*
 * Re-exposes the Display BilledAssignmentAccountByMostRecentBilling model under the ParentDisplay
 * namespace, adding no members of its own.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentAccountByMostRecentBilling : Unique.Lib.Model.Display.BilledAssignmentAccountByMostRecentBilling
    {
    }
}
