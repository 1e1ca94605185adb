using Unique.Lib.NPoco;
using Unique.Lib.NPoco.Expressions;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Declares nothing, so columns are exactly those of the Display base.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class AssignedInvReportEquipmentServiceItem : Unique.Lib.Model.Display.AssignedInvReportEquipmentServiceItem
    {
    }
}
