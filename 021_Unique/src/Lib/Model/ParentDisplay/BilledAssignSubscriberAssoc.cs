/*
 * Reuses the Display BilledAssignSubscriberAssoc as a ParentDisplay model, adding no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignSubscriberAssoc : Unique.Lib.Model.Display.BilledAssignSubscriberAssoc
    {

    }

}
