/*
 * Re-exposes the Display BilledAssignmentAccount model in ParentDisplay, adding no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentAccount : Unique.Lib.Model.Display.BilledAssignmentAccount
    {
    }
}
