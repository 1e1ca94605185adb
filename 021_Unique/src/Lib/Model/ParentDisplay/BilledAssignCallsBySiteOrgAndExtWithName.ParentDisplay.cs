using Unique.Lib.NPoco;
using Unique.Lib.NPoco.Expressions;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Empty subclass whose mapping comes entirely from the Display base.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignCallsBySiteOrgAndExtWithName : Unique.Lib.Model.Display.BilledAssignCallsBySiteOrgAndExtWithName
    {
    }
}
