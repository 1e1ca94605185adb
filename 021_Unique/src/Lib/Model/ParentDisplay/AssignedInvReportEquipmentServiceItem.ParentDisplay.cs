/*
 * Re-exposes the Display AssignedInvReportEquipmentServiceItem model under ParentDisplay, adding
 * no members of its own.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AssignedInvReportEquipmentServiceItem : Unique.Lib.Model.Display.AssignedInvReportEquipmentServiceItem
    {
    }
}
