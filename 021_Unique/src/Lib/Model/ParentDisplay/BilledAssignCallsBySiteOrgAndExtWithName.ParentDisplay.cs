/*
 * Re-exposes the Display BilledAssignCallsBySiteOrgAndExtWithName model under ParentDisplay,
 * adding no members of its own.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignCallsBySiteOrgAndExtWithName : Unique.Lib.Model.Display.BilledAssignCallsBySiteOrgAndExtWithName
    {
    }
}
