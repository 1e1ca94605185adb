/*
 * Reuses the Display WorkFlowField columns under ParentDisplay, adding no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowField : Unique.Lib.Model.Display.WorkFlowField
    {
    }
}
