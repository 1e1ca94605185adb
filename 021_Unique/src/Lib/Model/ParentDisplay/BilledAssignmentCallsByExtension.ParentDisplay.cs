/*
 * Re-exposes the Display BilledAssignmentCallsByExtension model under ParentDisplay, adding no
 * members of its own.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentCallsByExtension : Unique.Lib.Model.Display.BilledAssignmentCallsByExtension
    {
    }
}
