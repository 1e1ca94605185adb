/*
 * Re-exposes the Display AssignedInvReportEquipmentServiceBilled model under ParentDisplay, adding
 * no members of its own.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AssignedInvReportEquipmentServiceBilled : Unique.Lib.Model.Display.AssignedInvReportEquipmentServiceBilled
    {
    }
}
