using Unique.Lib.NPoco;
using Unique.Lib.NPoco.Expressions;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Empty subclass; only inherited members marked Column are mapped.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class AssignedInvReportEquipmentServiceBilled : Unique.Lib.Model.Display.AssignedInvReportEquipmentServiceBilled
    {
    }
}
