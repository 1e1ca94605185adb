using System.Web;

using Unique.Lib.NPoco;
using Unique.Lib.NPoco.Expressions;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Empty subclass with all columns inherited from the Display base.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentAccountsReassignRequest : Unique.Lib.Model.Display.BilledAssignmentAccountsReassignRequest
    {
    }
}
