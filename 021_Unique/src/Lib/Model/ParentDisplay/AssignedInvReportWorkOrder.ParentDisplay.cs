/*
 * Re-exposes the Display AssignedInvReportWorkOrder model in ParentDisplay, adding no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AssignedInvReportWorkOrder : Unique.Lib.Model.Display.AssignedInvReportWorkOrder
    {
    }
}
