/*
 * Subclasses the Display BilledAssignmentSetButtonAssoc for ParentDisplay use, with no added
 * members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentSetButtonAssoc : Unique.Lib.Model.Display.BilledAssignmentSetButtonAssoc
    {

    }

}
