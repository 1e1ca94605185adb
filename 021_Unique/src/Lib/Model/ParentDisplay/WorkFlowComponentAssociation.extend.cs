/*
 * Reuses the Display WorkFlowComponentAssociation columns under ParentDisplay, adding no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowComponentAssociation : Unique.Lib.Model.Display.WorkFlowComponentAssociation
    {
    }
}
